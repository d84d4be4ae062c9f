Imports System.IO
Imports ADODB

''' <summary>
''' Import/Export dell'inventario che nessun gestore univa: anagrafiche articoli da e in file CSV
''' (";" come le liste CSV del programma, la prima riga coi nomi dei campi di magazz), i file per
''' EACQ e Profimax, la copia da e verso un altro database (parametrimysql2.txt, come l'import
''' dei movimenti dello storico), il catalogo in PDF.
''' </summary>
Partial Public Class FrmInventario

    ' Campi di magazz del file CSV; CODICE è il primo e individua l'articolo.
    Private Shared ReadOnly CampiCSV As String() = {"CODICE", "CODICEBARRE", "DESCRIZIONE", "UM1", "CATEGORIA", "CODICEIVA", "COSTO", "PREZZO1", "PREZZO2", "PREZZO3", "ESISTENZA1"}
    Private Shared ReadOnly CampiTestoCSV As String() = {"CODICE", "CODICEBARRE", "DESCRIZIONE", "UM1", "CATEGORIA"}

    ' Gli articoli filtrati in assets\nomefile, una riga per articolo; restituisce il percorso.
    Private Function ScriviArticoliCSV(nomefile As String) As String
        Dim righe As New List(Of String) From {String.Join(";", CampiCSV)}
        Dim rs As New ADODB.Recordset
        rs.Open(CStr(CreaQuery()), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            righe.Add(String.Join(";", CampiCSV.Select(Function(c) If(CampiTestoCSV.Contains(c), NullotoVuoto(rs.Fields(c).Value).Replace(";", ","), Format(Nulloto0(rs.Fields(c).Value), "0.00##")))))
            rs.MoveNext()
        Loop
        rs.Close()
        Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\assets")
        File.WriteAllLines(My.Application.Info.DirectoryPath & "\assets\" & nomefile, righe)
        Return My.Application.Info.DirectoryPath & "\assets\" & nomefile & " (" & righe.Count - 1 & " articoli)"
    End Function

    ' Il file CSV scelto: l'articolo con lo stesso codice si aggiorna nei campi del file, gli
    ' altri si creano (RecordVuotoMysql); restituisce gli articoli letti.
    Private Function LeggiArticoliCSV() As Integer
        OpenFileDialog1.Filter = "File CSV|*.csv;*.txt"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If Not File.Exists(OpenFileDialog1.FileName) Then Return 0
        Dim n As Integer = 0
        Using parser As New FileIO.TextFieldParser(OpenFileDialog1.FileName)
            parser.Delimiters = New String() {";"}
            Dim colonne As String() = parser.ReadFields().Select(Function(c) c.Trim.ToUpper).ToArray
            If colonne(0) <> "CODICE" Then
                MsgBox("Attenzione, formato file CSV non valido. (Codice, ...)", MsgBoxStyle.Exclamation)
                Return 0
            End If
            While Not parser.EndOfData
                Dim valori As String() = parser.ReadFields()
                If valori.Length = 0 OrElse valori(0).Trim = "" Then Continue While
                Dim cerca As New ADODB.Command
                cerca.ActiveConnection = Conn
                cerca.CommandText = "select id from magazz where codice=? limit 1"
                cerca.Parameters.Append(cerca.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, valori(0).Trim.Length), valori(0).Trim))
                Dim rs As ADODB.Recordset = cerca.Execute()
                Dim id As Long = If(rs.EOF, RecordVuotoMysql("magazz", Conn, "id", 0), CLng(rs.Fields("id").Value))
                rs.Close()
                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = Conn
                Dim campi As New List(Of String)
                For j = 0 To Math.Min(colonne.Length, valori.Length) - 1
                    If Not CampiCSV.Contains(colonne(j)) Then Continue For
                    campi.Add(colonne(j) & "=?")
                    If CampiTestoCSV.Contains(colonne(j)) Then
                        cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, valori(j).Trim.Length), valori(j).Trim))
                    Else
                        cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , CdblX(valori(j))))
                    End If
                Next
                cmd.CommandText = "update magazz set " & String.Join(",", campi) & " where id=?"
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , id))
                cmd.Execute()
                n += 1
            End While
        End Using
        Return n
    End Function

    Private Sub ImportDaFileCSVToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportDaFileCSVToolStripMenuItem.Click
        Select Case MsgBox("Importare le anagrafiche articoli da un file CSV? (No: esporta gli articoli selezionati)", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel)
            Case MsgBoxResult.Yes
                MsgBox("Articoli importati: " & LeggiArticoliCSV(), vbInformation)
            Case MsgBoxResult.No
                MsgBox("File creato: " & ScriviArticoliCSV("articoli.csv"), vbInformation)
        End Select
    End Sub

    ' GLS e Amazon: nessun tracciato nel codice, il file si legge nella forma CSV del programma.
    Private Sub ImportGLSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportGLSToolStripMenuItem.Click, ImportAmazonToolStripMenuItem.Click
        MsgBox("Articoli importati: " & LeggiArticoliCSV(), vbInformation)
    End Sub

    ' EACQ e Profimax: nessun tracciato nel codice, gli articoli filtrati nella forma CSV del programma.
    Private Sub CreaFileEACQAnagraficaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreaFileEACQAnagraficaToolStripMenuItem.Click
        MsgBox("File creato: " & ScriviArticoliCSV("eacq_anagrafica.csv"), vbInformation)
    End Sub

    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        MsgBox("File creato: " & ScriviArticoliCSV("profimax.csv"), vbInformation)
    End Sub

    ' L'altro database di parametrimysql2.txt (driver, server, database, user, password); Nothing se manca.
    Private Function ApriAltroDatabase() As ADODB.Connection
        If Not File.Exists(My.Application.Info.DirectoryPath & "\parametrimysql2.txt") Then
            MsgBox("File parametrimysql2.txt non trovato", vbExclamation)
            Return Nothing
        End If
        Dim parti As New List(Of String)
        For Each riga As String In File.ReadAllLines(My.Application.Info.DirectoryPath & "\parametrimysql2.txt")
            Dim wpar() As String = riga.Split(New Char() {"="c}, 2)
            If wpar.Length = 2 AndAlso {"driver", "server", "database", "user", "password", "port"}.Contains(wpar(0).Trim.ToLower) Then parti.Add(wpar(0).Trim.ToLower & "=" & wpar(1).Trim)
        Next
        Dim cn1 As New ADODB.Connection
        cn1.CursorLocation = CursorLocationEnum.adUseClient
        cn1.Open(String.Join(";", parti))
        Return cn1
    End Function

    ' Id dell'articolo con quel codice nel database dato, 0 se non c'è.
    Private Shared Function IdDaCodice(cn As ADODB.Connection, codice As String) As Long
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = cn
        cmd.CommandText = "select id from magazz where codice=? limit 1"
        cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, codice.Length), codice))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Dim id As Long = If(rs.EOF, 0, CLng(rs.Fields("id").Value))
        rs.Close()
        Return id
    End Function

    ' Import anagrafica da altro database: gli articoli il cui codice qui manca.
    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        Dim cn1 = ApriAltroDatabase()
        If cn1 Is Nothing Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open("select id,codice from magazz where codice<>'' order by id", cn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim n As Integer = 0
        Do Until rs.EOF
            If IdDaCodice(Conn, rs!codice) = 0 Then
                CopiaRecordMySql("magazz", "magazz", cn1, "id", rs!id, RecordVuotoMysql("magazz", Conn, "id", 0), "id", Conn)
                n += 1
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        cn1.Close()
        MsgBox("Articoli importati: " & n, vbInformation)
    End Sub

    ' Ins. MySql: gli articoli filtrati che mancano nell'altro database vi si copiano.
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim cn1 = ApriAltroDatabase()
        If cn1 Is Nothing Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open(CStr(CreaQuery()), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim n As Integer = 0
        Do Until rs.EOF
            If NullotoVuoto(rs!codice) <> "" AndAlso IdDaCodice(cn1, rs!codice) = 0 Then
                CopiaRecordMySql("magazz", "magazz", Conn, "id", rs!id, RecordVuotoMysql("magazz", cn1, "id", 0), "id", cn1)
                n += 1
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        cn1.Close()
        MsgBox("Articoli inseriti: " & n, vbInformation)
    End Sub

    ' Verifica MySql: gli articoli filtrati che nell'altro database mancano o hanno altro prezzo 1.
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim cn1 = ApriAltroDatabase()
        If cn1 Is Nothing Then Exit Sub
        Dim ff As New FrmElenco
        ff.Text = "Verifica articoli con altro database"
        ff.griglia.Columns.Add("codice", "Codice")
        ff.griglia.Columns.Add("descrizione", "Descrizione")
        ff.griglia.Columns.Add("prezzo1", "Prezzo 1")
        ff.griglia.Columns.Add("altro", "Prezzo 1 altro database")
        Dim rs As New ADODB.Recordset
        rs.Open(CStr(CreaQuery()), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim id = IdDaCodice(cn1, NullotoVuoto(rs!codice))
            Dim altro As Object = If(id = 0, Nothing, PrimoCampoPrimoRecord("select prezzo1 from magazz where id=" & id, cn1))
            If altro Is Nothing OrElse Nulloto0(altro) <> Nulloto0(rs!prezzo1) Then
                ff.griglia.Rows.Add(rs!codice, rs!descrizione, Format(Nulloto0(rs!prezzo1), SFormatop), If(altro Is Nothing, "mancante", Format(Nulloto0(altro), SFormatop)))
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        cn1.Close()
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    ' Stampa catalogo (e il pulsante ITextsharp): gli articoli filtrati in assets\catalogo.pdf,
    ' scritto con iTextSharp e stampato con PrintPDF.
    Private Sub StampaCatalogoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles StampaCatalogoToolStripMenuItem1.Click, Button6.Click
        Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\assets")
        Dim nomefile As String = My.Application.Info.DirectoryPath & "\assets\catalogo.pdf"
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4)
        Using flusso As New FileStream(nomefile, FileMode.Create)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, flusso)
            doc.Open()
            doc.Add(New iTextSharp.text.Paragraph("Catalogo " & ParametriObj.RagioneSoc))
            Dim t As New iTextSharp.text.pdf.PdfPTable(4)
            For Each c In {"Codice", "Descrizione", "UM", "Prezzo"}
                t.AddCell(c)
            Next
            Dim rs As New ADODB.Recordset
            rs.Open(CStr(CreaQuery()), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                t.AddCell(NullotoVuoto(rs!codice))
                t.AddCell(NullotoVuoto(rs!descrizione))
                t.AddCell(NullotoVuoto(rs!um1))
                t.AddCell(Format(Nulloto0(rs!prezzo1), SFormatop))
                rs.MoveNext()
            Loop
            rs.Close()
            doc.Add(t)
            doc.Close()
        End Using
        PrintPDF("", "A4", nomefile, 1)
    End Sub

    Private Sub CercaFiledOnTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CercaFiledOnTableToolStripMenuItem.Click
        Dim tabella As String = InputBox("Tabella", "Cerca field on table")
        If tabella = "" Then Exit Sub
        Dim campo As String = InputBox("Campo", "Cerca field on table")
        If campo = "" Then Exit Sub
        MsgBox("Il campo " & campo & If(EsisteCampoDaTabella(tabella, campo), " esiste", " non esiste") & " nella tabella " & tabella, vbInformation)
    End Sub

    ' Voci che aprono solo i loro sotto-menu o non fanno più nulla ("eliminato"), la barra di
    ' avanzamento, e i filtri e le colonne che Ok legge e la chiusura salva: nulla da fare al cambio.
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click, ToolStripMenuItem7.Click, ProgressBar1.Click

    End Sub

    Private Sub Marca_TextChanged(sender As Object, e As EventArgs) Handles Marca.TextChanged, Scaffale.TextChanged, categoriacatalogo.TextChanged, evidenziazioneofferta.TextChanged, flagofferta.TextChanged

    End Sub

    Private Sub chk_codice_CheckedChanged(sender As Object, e As EventArgs) Handles chk_codice.CheckedChanged, chk_categoria.CheckedChanged, chkordinaperimportogiacenza.CheckedChanged

    End Sub
End Class
