' Menu handlers on the article form that bring supplier CSV files into the article tables and the
' current sales lines, export those lines as a fixed-width order file, and open the label form.
' Both CSV importers first load the semicolon-separated file into griglia and let the user stop
' before anything is written. For each accepted row they find or create the magazz article, then
' its magazztaglie size row, then add a vendite line for the current till: Cassan, plus the
' sub-till picked by TipoOperazioneV_A. The order export reads back vendite rows filtered by those
' same three values, so it reflects what the imports added to the current till.
Imports ADODB
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Data.OleDb
Imports iText.Layout.Element
Imports PdfiumViewer
Imports System.Web.Security.AntiXss

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports a CSV whose fields are read by position: 0 article code, 6 description (also
    ''' required to be present), 7 price in cents, 2 and 5 joined into the size, 8 size barcode, 9
    ''' category, 10 quantity. Every grid row is processed here, the first one included.
    ''' </summary>
    Private Sub ToolStripMenuItem35_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem35.Click
        Dim nomefile As String
        Dim nomefileSenzapercorso As String

        OpenFileDialog1.Filter = "File CSV|*.csv"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        nomefile = OpenFileDialog1.FileName
        nomefileSenzapercorso = OpenFileDialog1.SafeFileName

        Dim linesletti() As String
        If (System.IO.File.Exists(nomefile) = True) Then
            linesletti = System.IO.File.ReadAllLines(nomefile)
            griglia.DataSource = Nothing
            griglia.ColumnCount = 0
            griglia.Rows.Clear()
            ' Fields are split on semicolons only. A line that fails to parse shows its message,
            ' and loading goes on with the next line.
            Dim parser As New FileIO.TextFieldParser(nomefile)
            parser.Delimiters = New String() {";"}
            Dim colum As Integer
            While parser.EndOfData = False

                Try
                    Dim record As String() = parser.ReadFields()
                    ' The grid gets one column per field of the first record, named and headed by
                    ' its index (0, 1, 2…). All later records are added into these same columns.
                    If griglia.Columns.Count = 0 Then
                        If record.Length > 0 Then
                            For colum = 0 To record.Length - 1
                                Dim colonna As New DataGridViewTextBoxColumn
                                colonna.Name = colum
                                colonna.HeaderText = colum
                                griglia.Columns.Add(colonna)
                            Next
                        End If
                    End If
                    If griglia.Columns.Count > 0 Then
                        griglia.Rows.Add(record)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End While
            LeggilarghezzaColonne(griglia)


            parser.Close()
            ' Answering No writes nothing to the database and puts the sales grid back in place of
            ' the CSV preview.
            If MsgBox("Continuare con l'elabotazione del file CSV?", vbQuestion + vbYesNo) = MsgBoxResult.No Then
                RiempiGrigliaVendite()
                Exit Sub
            End If

            ' Season and brand apply to every article in this import. When left blank they are not
            ' written at all, so matched articles keep their current values.
            Dim stagione As String = InputBox("Stagione:")
            Dim marca As String = InputBox("Marca:")
            Dim i As Recordset
            Dim s2 As String
            Dim idt As Long
            Dim taglia As String



            ' In griglia solo i dati degli articoli nel file csv (No dati sulla griglia carichi )
            i = New Recordset
            For Each row As DataGridViewRow In griglia.Rows
                ' Rows whose code or field 6 cell is Nothing, such as an empty trailing row, are
                ' passed over by these checks.
                If Not IsNothing(row) Then
                    Dim codicebarre As String = row.Cells(0).Value
                    Dim quan As String = row.Cells(6).Value
                    If Not IsNothing(quan) Then
                        If Not IsNothing(codicebarre) Then
                            ' This test passes for any non-empty code.
                            If codicebarre <> "" Or codicebarre.Length > 2 Then
                                ' Recordset i is reused for three queries per row. Each Open is
                                ' paired with a Close, because ADO refuses to open a recordset
                                ' that is still open.
                                i.Open("Select * from magazz where codice='" & Rp(codicebarre) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                                Dim idgr As Long = 0
                                ' BOF on a freshly opened recordset means no article has this
                                ' code. In that case the id comes from RecordVuotoMysql, and the
                                ' UPDATE below writes to that id, so new and existing articles go
                                ' through the same update.
                                If i.BOF = True Then
                                    idgr = RecordVuotoMysql("magazz", Conn, "id", 0)
                                Else
                                    idgr = i.Fields("id").Value
                                End If
                                s2 = ""
                                ' Every assignment starts with a comma, and Substring(1) drops the
                                ' first one. This lets optional fields such as stagione and marca
                                ' be appended or skipped freely.
                                s2 = s2 + ",codice='" & Rp(codicebarre) & "'"
                                s2 = s2 + ",descrizione='" & Rp(row.Cells(6).Value) & "'"
                                If stagione <> "" Then s2 = s2 + ",stagione='" & Rp(stagione) & "'"
                                If marca <> "" Then s2 = s2 + ",marca='" & Rp(marca) & "'"
                                s2 = s2 + ",um1='PZ'"
                                ' Prices arrive in cents: a CSV value of 1250 gives costo 12.5.
                                s2 = s2 + ",costo=" & RValuta(CdblX((row.Cells(7).Value)) / 100)
                                s2 = s2 + ",categoria='" & Rp(row.Cells(9).Value) & "'"
                                ' The VAT code is always reset to the default stored in Parametri,
                                ' even on an existing article.
                                s2 = s2 & ",codiceiva=" & Parametri.Fields("codiceivadefault").Value
                                Conn.Execute("update magazz set " & s2.Substring(1) & " where id=" & idgr)
                                i.Close()


                                '********************* MAGAZZT **************************
                                taglia = row.Cells(2).Value & " " & row.Cells(5).Value   ' numero della sotto categoria

                                ' Size rows are keyed by article id and size text. Re-importing
                                ' the same code and size therefore updates one magazztaglie row
                                ' instead of adding another.
                                s2 = "select * from magazztaglie "
                                s2 = s2 + " where idarticolo=" & idgr
                                s2 = s2 + " and taglia='" & Rp(taglia) & "'"
                                i.Open(s2, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                idt = 0
                                If i.BOF = True Then
                                    idt = RecordVuotoMysql("magazztaglie", Conn, "id", 0)
                                Else
                                    idt = i.Fields("id").Value
                                End If

                                s2 = ""
                                s2 = s2 + ",idarticolo=" & idgr
                                s2 = s2 + ",taglia='" & Rp(taglia) & "'"
                                s2 = s2 + ",codicebarre='" & Rp(row.Cells(8).Value) & "'"
                                Conn.Execute("update magazztaglie set " & s2.Substring(1) & " where id=" & idt)
                                i.Close()


                                '****************** VENDITE **************************
                                Dim v As Integer = -1
                                ' The article is read back after its update, so the sales line
                                ' copies the description, unit and VAT code just stored.
                                i.Open("Select * from magazz where codice='" & Rp(codicebarre) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                                If i.BOF = False Then
                                    s2 = ""
                                    s2 = s2 & ",idarticolo=" & i.Fields("id").Value
                                    s2 = s2 & ",codice='" & Rp(i.Fields("codice").Value) & "'"
                                    s2 = s2 & ",descrizione='" & Rp(i.Fields("descrizione").Value) & "'"
                                    s2 = s2 & ",um='" & Rp(i.Fields("um1").Value) & "'"
                                    s2 = s2 & ",prezzo_unitario=" & RValuta(CdblX(row.Cells(7).Value) / 100)
                                    s2 = s2 & ",quantità=" & RValuta((CdblX(row.Cells(10).Value)))
                                    ' aliquota receives the article's codiceiva value, passed
                                    ' through RValuta.
                                    s2 = s2 & ",aliquota=" & RValuta(i.Fields("codiceiva").Value)
                                    s2 = s2 & ",taglia='" & Rp(taglia) & "'"
                                    s2 = s2 & ",tipooperazione=" & TipoOperazioneV_A
                                    s2 = s2 & ",cassan=" & Cassan
                                    ' TipoOperazioneV_A 1 uses Sottocassan, and any other value
                                    ' uses SottocassaCn. The export query filters on the same
                                    ' choice.
                                    s2 = s2 & ",sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)

                                    ' A new vendite row is taken for every CSV row. Unlike
                                    ' articles and sizes, sales lines are never matched, so
                                    ' importing the same file twice yields two lines per article.
                                    Dim id As Long = RecordVuotoMysql("vendite", Conn, "idpos", 0)

                                    Conn.Execute("Update vendite set " & s2.Substring(1) & " where idpos=" & id)
                                End If
                                i.Close()




                            End If
                        End If
                    End If
                End If
            Next
            ' The sales grid is refilled from the database, replacing the CSV preview and showing
            ' the new lines.
            RiempiGrigliaVendite()
            MsgBox("Operazione completata", vbInformation)

        End If
    End Sub


    ''' <summary>
    ''' Imports a second CSV layout, which has a header row. Prices are taken as they stand, not in
    ''' cents, and the internal code in field 1 is the article key. The barcode is stored on both
    ''' the article and the size row, and the purchase price becomes the price on the sales line.
    ''' </summary>
    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        Dim nomefile As String
        Dim nomefileSenzapercorso As String

        OpenFileDialog1.Filter = "File CSV|*.csv"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        nomefile = OpenFileDialog1.FileName
        nomefileSenzapercorso = OpenFileDialog1.SafeFileName

        Dim linesletti() As String
        If (System.IO.File.Exists(nomefile) = True) Then
            linesletti = System.IO.File.ReadAllLines(nomefile)
            griglia.DataSource = Nothing
            griglia.ColumnCount = 0
            griglia.Rows.Clear()
            Dim parser As New FileIO.TextFieldParser(nomefile)
            parser.Delimiters = New String() {";"}
            Dim colum As Integer
            While parser.EndOfData = False

                Try
                    Dim record As String() = parser.ReadFields()
                    If griglia.Columns.Count = 0 Then
                        If record.Length > 0 Then
                            For colum = 0 To record.Length - 1
                                Dim colonna As New DataGridViewTextBoxColumn
                                colonna.Name = colum
                                colonna.HeaderText = colum
                                griglia.Columns.Add(colonna)
                            Next
                        End If
                    End If
                    If griglia.Columns.Count > 0 Then
                        griglia.Rows.Add(record)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End While
            parser.Close()
            LeggilarghezzaColonne(griglia)


            If MsgBox("Continuare con l'elabotazione del file CSV?", vbQuestion + vbYesNo) = MsgBoxResult.No Then
                RiempiGrigliaVendite()
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            Dim stagione As String = InputBox("Stagione:")
            Dim marca As String = InputBox("Marca:")
            Dim i As Recordset
            Dim s2 As String



            ' In griglia solo i dati degli articoli nel file csv (No dati sulla griglia carichi )
            ProgressBar1.Value = 0
            ' Maximum is RowCount+1, while Value is set to row.Index, which is at most RowCount-1.
            ' The value therefore never exceeds the bar's range.
            ProgressBar1.Maximum = griglia.RowCount + 1
            Dim riga As Boolean = False

            i = New Recordset

            For Each row As DataGridViewRow In griglia.Rows
                ProgressBar1.Value = row.Index
                ' The riga flag lets only the first grid row, the CSV header, be skipped.
                If riga = False Then
                    riga = True
                    Continue For
                End If

                '0 - codice barre - 
                '1 - Codice interno -  /7360-590004
                '2 - descrizione -  KM BAMBINA GA91R MADE IN ITALY       
                '3 - prezzo di acquisto - 100 
                '4 - prezzo di vendita - 0 
                '5 - quantita di acquisto - 40
                '7 - taglia  /7360-590003
                '9 - tipo taglia - 23 
                If Not IsNothing(row) Then
                    Dim codicebarre As String = row.Cells(0).Value
                    Dim codiceinterno As String = row.Cells(1).Value
                    Dim descrizione As String = row.Cells(2).Value
                    ' CdblX results are held in Single variables, so prices and quantity pass
                    ' through single precision before RValuta formats them.
                    Dim prezzodiacquisto As Single = CdblX(row.Cells(3).Value)
                    Dim prezzodivendita As Single = CdblX(row.Cells(4).Value)
                    Dim quantitadiacquisto As Single = CdblX(row.Cells(5).Value)

                    ' Size text joins fields 7 and 9 with a space. For example, "/7360-590003" and
                    ' "23" give "/7360-590003 23".
                    Dim taglia1 As String = row.Cells(7).Value & " " & row.Cells(9).Value   ' numero della sotto categoria
                    If Not IsNothing(descrizione) Then
                        If Not IsNothing(codiceinterno) Then
                            ' A row is imported only when its description is present and its
                            ' internal code is non-empty.
                            If codiceinterno <> "" Or codiceinterno.Length > 2 Then

                                i.Open("Select * from magazz where codice='" & Rp(codiceinterno) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                Dim idmagazz As Long = 0
                                If i.BOF = True Then
                                    idmagazz = RecordVuotoMysql("magazz", Conn, "id", 0)
                                Else
                                    idmagazz = i.Fields("id").Value
                                End If
                                s2 = ""
                                s2 = s2 + ",codice='" & Rp(codiceinterno) & "'"
                                s2 = s2 + ",descrizione='" & Rp(descrizione) & "'"
                                ' Unlike the first importer, the barcode is also written onto the
                                ' article itself.
                                s2 = s2 + ",codicebarre='" & Rp(codicebarre) & "'"
                                If stagione <> "" Then s2 = s2 + ",stagione='" & Rp(stagione) & "'"
                                If marca <> "" Then s2 = s2 + ",marca='" & Rp(marca) & "'"
                                s2 = s2 + ",um1='PZ'"
                                s2 = s2 + ",costo=" & RValuta(CdblX(prezzodiacquisto))
                                ' The sale price goes to prezzo1, and categoria is cleared on
                                ' every imported article.
                                s2 = s2 + ",prezzo1=" & RValuta(CdblX(prezzodivendita))
                                s2 = s2 + ",categoria=''"
                                s2 = s2 & ",codiceiva=" & Parametri.Fields("codiceivadefault").Value
                                Conn.Execute("update magazz set " & s2.Substring(1) & " where id=" & idmagazz)
                                i.Close()

                                '********************* MAGAZZT **************************

                                s2 = "select * from magazztaglie "
                                s2 = s2 + " where idarticolo=" & idmagazz
                                s2 = s2 + " and taglia='" & Rp(taglia1) & "'"
                                i.Open(s2, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                Dim idmagazztaglie As Long = 0
                                If i.BOF = True Then
                                    idmagazztaglie = RecordVuotoMysql("magazztaglie", Conn, "id", 0)
                                Else
                                    idmagazztaglie = i.Fields("id").Value
                                End If
                                s2 = ""
                                s2 = s2 + ",idarticolo=" & idmagazz
                                s2 = s2 + ",taglia='" & Rp(taglia1) & "'"
                                ' Each size row takes the row's barcode from field 0, so the last
                                ' CSV row with a given code and size sets it.
                                s2 = s2 + ",codicebarre='" & Rp(codicebarre) & "'"
                                Conn.Execute("update magazztaglie set " & s2.Substring(1) & " where id=" & idmagazztaglie)
                                i.Close()

                                '****************** VENDITE **************************
                                Dim v As Integer = -1
                                i.Open("Select * from magazz where codice='" & Rp(codiceinterno) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                                If i.BOF = False Then
                                    s2 = ""
                                    s2 = s2 & ",idarticolo=" & i.Fields("id").Value
                                    s2 = s2 & ",codice='" & Rp(i.Fields("codice").Value) & "'"
                                    s2 = s2 & ",descrizione='" & Rp(i.Fields("descrizione").Value) & "'"
                                    s2 = s2 & ",um='" & Rp(i.Fields("um1").Value) & "'"
                                    ' The sales line is priced at the purchase price, with
                                    ' quantity from field 5.
                                    s2 = s2 & ",prezzo_unitario=" & RValuta(CdblX(prezzodiacquisto))
                                    s2 = s2 & ",quantità=" & RValuta(CdblX(quantitadiacquisto))
                                    s2 = s2 & ",aliquota=" & RValuta(i.Fields("codiceiva").Value)
                                    s2 = s2 & ",taglia='" & Rp(taglia1) & "'"
                                    s2 = s2 & ",tipooperazione=" & TipoOperazioneV_A
                                    s2 = s2 & ",cassan=" & Cassan
                                    s2 = s2 & ",sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)

                                    Dim id As Long = RecordVuotoMysql("vendite", Conn, "idpos", 0)

                                    Conn.Execute("Update vendite set " & s2.Substring(1) & " where idpos=" & id)
                                End If
                                i.Close()


                            End If
                        End If
                    End If
                End If
            Next
            ' The grid now shows the till's sales lines instead of the CSV rows.
            RiempiGrigliaVendite()

            Me.Cursor = Cursors.Default
            MsgBox("Operazione completata", vbInformation)

        End If

    End Sub

    Private Sub InserisciInOrdineCRAIToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Writes one fixed-width line per vendite row of the current till and sub-till, in idpos
    ''' order. Each line holds the codicelogisticocrai parameter through GiustSX at width 5, today's
    ''' date, the article's reparto, the code through GiustSX at width 13, and the quantity.
    ''' </summary>
    Private Sub InserisciInOrdineCRAIToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles InserisciInOrdineCRAIToolStripMenuItem1.Click
        Dim ric As New Recordset
        Dim oC As String = ""

        If MsgBox("Creare il file ordine dala griglia?", vbQuestion + vbYesNo) = MsgBoxResult.No Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' The join to magazz supplies reparto. Filtering by tipooperazione, cassan and the same
        ' sub-till choice as the importers limits the export to the lines those imports add for
        ' this till.
        ric.Open("Select vendite.*,magazz.reparto from vendite inner join magazz on magazz.id=vendite.idarticolo where tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & " order by idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do While ric.EOF = False
            oC &= GiustSX(Parametri.Fields("codicelogisticocrai").Value, 5)
            ' The date is taken when the file is built, not from the sales rows. The year is
            ' followed by the month and day, each passed to giust with "0" and width 2.
            oC &= Today.Year & mylibreria.giust(Today.Month, "0", 2) & mylibreria.giust(Today.Day, "0", 2)
            ' Mid keeps only the first 3 characters of giust's result, so the reparto part never
            ' exceeds 3 characters.
            oC &= Mid(giust(ric.Fields("reparto").Value, "0", 3), 1, 3)
            oC &= GiustSX(ric.Fields("codice").Value, 13)
            ' 2023072400000100900000000 
            '            1234567890123 
            oC &= Format(ric.Fields("quantità").Value, "000000.000").Replace(",", ".")
            ' Lines end with CRLF, including the last one.
            oC &= vbCrLf
            ric.MoveNext()
        Loop
        ric.Close()

        ' The file goes to the user's Desktop as ORD_ plus adessorovescio(). It is written even
        ' when no rows matched, and WriteAllText replaces any file of the same name.
        File.WriteAllText(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\ORD_" & adessorovescio() & ".txt", oC)
        Me.Cursor = Cursors.Default
        MsgBox("File ordine creato sul desktop", vbInformation)


    End Sub

    Private Sub StampaEtichetteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaEtichetteToolStripMenuItem.Click
        ' The label form is shown modally and disposed once closed, since a form shown with
        ' ShowDialog is not disposed on closing.
        Dim f As New frmcraietichette
        f.ShowDialog()
        f.Dispose()
    End Sub
End Class
