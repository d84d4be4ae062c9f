' Imports supplier price lists into the magazz article table, either from the first sheet of an
' Excel workbook or from a tab-separated text file, with a preview in the griglia grid before the
' import. Excel is driven through Office Interop and closed and quit on every exit path of the
' Excel handlers, while the text file is read with the VB file number 1. Brand, markup and file
' path are saved with ScriviValoredefault and restored on form load. Every SQL statement goes
' through ComandoSql, so text values travel as positional "?" parameters while numbers are
' concatenated as literals formatted by RValuta.
Imports System.IO
Imports ADODB

Public Class frmlistiniimport
    ''' <summary>
    ''' Lets the user pick a workbook, saves it with the current brand and markups, and shows the
    ''' first sheet in the grid; cancelling the dialog leaves FileName pointing to no existing file,
    ''' so the handler stops before Excel is started.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        OpenFileDialog1.Filter = "File XLSX|*.xlsx"
        OpenFileDialog1.ShowDialog()
        Dim nomecompletofile As String = OpenFileDialog1.FileName
        Dim nomefile As String = OpenFileDialog1.SafeFileName
        If Not File.Exists(nomecompletofile) Then
            Exit Sub
        End If
        nomefiletxt.Text = nomecompletofile
        ScriviValoredefault("listiniimportfile", nomefiletxt.Text, 0)
        Dim xlsapp As Microsoft.Office.Interop.Excel.Application
        Dim Wb As Microsoft.Office.Interop.Excel.Workbook
        Dim Ws As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As New ADODB.Recordset
        xlsapp = New Microsoft.Office.Interop.Excel.Application
        ScriviValoredefault("listiniimportmarca", marca.Text, 0)
        ScriviValoredefault("listiniimportricarica1", ricarica1.Text, 0)
        ScriviValoredefault("listiniimportricarica2", ricarica2.Text, 0)
        ScriviValoredefault("listiniimportricarica3", ricarica3.Text, 0)

        Wb = xlsapp.Workbooks.Open(nomefiletxt.Text)
        xlsapp.Visible = False
        Wb.Activate()
        Ws = Wb.Worksheets.Item(1)
        Ws.Activate()
        Ws = xlsapp.ActiveSheet
        Dim Codiceart As String = ""
        Dim Numriga As Integer = 0
        Dim conta As Integer = 0
        Cursor = Cursors.WaitCursor

        ' The grid is rebuilt with exactly twelve columns, and the copy loop below reads that many
        ' worksheet columns per row, so adding a column here widens what is read.
        griglia.ColumnCount = 0
        griglia.Rows.Clear()
        griglia.Columns.Add("Codice", "codice")
        griglia.Columns.Add("Codicebarre", "Codicebarre")
        griglia.Columns.Add("descrizione", "Descrizione")
        griglia.Columns.Add("Costo", "costo")
        griglia.Columns.Add("Prezzo", "Prezzo")
        griglia.Columns.Add("Prezzo intero", "Prezzo intero")
        griglia.Columns.Add("UM", "UM")
        griglia.Columns.Add("C.Iva", "C.iva")
        griglia.Columns.Add("Cod.forn.", "Cod.forn.")
        griglia.Columns.Add("Categoria", "Categoria")
        griglia.Columns.Add("Marca", "Marca")
        griglia.Columns.Add("famiglia", "Famiglia")
        ' Grid rows are 0-based and sheet rows 1-based, hence Numriga+1; sheet row 1, usually the
        ' header, appears as grid row 0, and the loop stops at the first empty column A or after
        ' grid row 10, so at most 11 rows are shown.
        Numriga = -1
        While Not IsNothing(Codiceart)
            Numriga = Numriga + 1

            If IsNothing(Ws.Cells(Numriga + 1, 1).value) Then
                Exit While
            End If
            griglia.Rows.Add()
            For I As Integer = 0 To griglia.ColumnCount - 1
                griglia.Item(I, Numriga).Value = Ws.Cells(Numriga + 1, I + 1).value
            Next
            If Numriga = 10 Then
                Exit While
            End If
        End While
        xlsapp.Workbooks.Close()
        xlsapp.Quit()
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' F2 calls TabellaDistinct with this box as sender and the magazz table.
    ''' </summary>
    Private Sub marca_KeyDown(sender As Object, e As KeyEventArgs) Handles marca.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "magazz", "", True, "", "")
        End If
    End Sub

    Private Sub marca_TextChanged(sender As Object, e As EventArgs) Handles marca.TextChanged

    End Sub

    ''' <summary>
    ''' Imports every sheet row from row 2 down to the first row whose column A is empty: A code, B
    ''' barcode, C description, D cost, E unit, F family; existing articles are matched by code and
    ''' updated, missing ones get a new id.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim xlsapp As Microsoft.Office.Interop.Excel.Application
        Dim Wb As Microsoft.Office.Interop.Excel.Workbook
        Dim Ws As Microsoft.Office.Interop.Excel.Worksheet
        Dim r As New ADODB.Recordset
        xlsapp = New Microsoft.Office.Interop.Excel.Application
        ScriviValoredefault("listiniimportmarca", marca.Text, Cassan)
        ScriviValoredefault("listiniimportricarica1", ricarica1.Text, Cassan)
        ScriviValoredefault("listiniimportricarica2", ricarica2.Text, Cassan)
        ScriviValoredefault("listiniimportricarica3", ricarica3.Text, Cassan)

        Wb = xlsapp.Workbooks.Open(nomefiletxt.Text)

        ' The confirmation is asked before the sheet is read, and a refusal closes the workbook
        ' and quits Excel so no hidden Excel process stays behind.
        If prefissocodice.Text.Trim <> "" And Me.chk_eliminasenzaprefisso.Checked Then
            If MsgBox("Si è scelto di eliminare gli articoli con codice senza prefisso. Copntinuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                xlsapp.Workbooks.Close()
                xlsapp.Quit()
                Exit Sub
            End If
        End If
        xlsapp.Visible = False
        Wb.Activate()
        Ws = Wb.Worksheets.Item(1)
        Ws.Activate()
        Ws = xlsapp.ActiveSheet
        Dim Codiceart As String = ""
        Dim Numriga As Integer = 0
        Dim conta As Integer = 0
        Cursor = Cursors.WaitCursor
        ' Counting pass: Numriga ends on the first row with an empty column A, e.g. 6 when rows 1
        ' to 5 are filled, and that value becomes the progress bar maximum.
        While Not IsNothing(Codiceart)
            Numriga = Numriga + 1

            If IsNothing(Ws.Cells(Numriga, 1).value) Then
                Exit While
            End If

        End While
        If MsgBox("Numero " & Numriga & " articoli da importare. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            Cursor = Cursors.Default
            xlsapp.Workbooks.Close()
            xlsapp.Quit()
            Exit Sub
        End If
        ProgressBar1.Maximum = Numriga
        ProgressBar1.Value = 0
        ' Starting at 1 and incrementing first makes the loop begin at row 2, skipping the header;
        ' the last value set on the progress bar is the same empty row found above, so it never
        ' exceeds the maximum.
        Numriga = 1
        Dim idriga As Long = 0
        Conn.Execute("Delete from magazz where codice=''")
        While Not IsNothing(Codiceart)
            Numriga = Numriga + 1
            ProgressBar1.Value = Numriga
            If IsNothing(Ws.Cells(Numriga, 1).value) Then
                Exit While
            End If

            If Ws.Cells(Numriga, 1).value.ToString.Trim <> "" Then
                ' ho io chiamato elimina senza cprefisso al posto di elimina articoli senza codice. Quelli senza codice ci sono eccome!
                If prefissocodice.Text.Trim <> "" And Me.chk_eliminasenzaprefisso.Checked Then

                    ' The delete uses the code without the prefix, so an article stored under the
                    ' bare supplier code is removed while the prefixed code is written below.
                    ComandoSql("Delete from magazz where codice=?", Ws.Cells(Numriga, 1).value.ToString.Trim).Execute()
                End If

                Codiceart = prefissocodice.Text & Ws.Cells(Numriga, 1).value.ToString.Trim
                ' With the famiglia box empty every row is imported; otherwise only rows whose
                ' column F, trimmed, equals it exactly.
                If Codiceart <> "" And (famiglia.Text = "" Or (Not IsNothing(Ws.Cells(Numriga, 6).value) AndAlso famiglia.Text = Ws.Cells(Numriga, 6).value.ToString.Trim)) Then


                    ' The recordset r is reused for each row and is closed after the update, since
                    ' an ADO recordset cannot be opened again while still open.
                    r.Open(ComandoSql("select * from magazz where codice=?", Codiceart), , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    If r.BOF Then
                        ' When no article has this code, RecordVuotoMysql supplies the id of the
                        ' row that the update below fills.
                        idriga = RecordVuotoMysql("magazz", Conn, "id", 0)
                    Else
                        idriga = r.Fields("id").Value
                    End If
                    conta = conta + 1
                    Dim costo As Decimal = Ws.Cells(Numriga, 4).value
                    Dim sql = "update magazz set "
                    sql += "codice=?,"
                    sql += "codicebarre=?,"
                    sql += "descrizione=?,"
                    sql += "costo=" & RValuta(costo) & ","
                    sql += "marca=?,"

                    sql += "um1=?,"
                    sql += "codiceiva=" & Parametri.Fields("codiceivadefault").Value & ","
                    ' Each list price is cost plus the default VAT rate plus its own markup: cost
                    ' 10, VAT 22 and markup 30 give 10 × 1.22 × 1.30 = 15.86.
                    sql += "prezzo1=" & RValuta(costo * (1 + Parametri.Fields("codiceivadefault").Value / 100) * (1 + CdblX(ricarica1.Text) / 100)) & ","
                    sql += "prezzo2=" & RValuta(costo * (1 + Parametri.Fields("codiceivadefault").Value / 100) * (1 + CdblX(ricarica2.Text) / 100)) & ","
                    sql += "prezzo3=" & RValuta(costo * (1 + Parametri.Fields("codiceivadefault").Value / 100) * (1 + CdblX(ricarica3.Text) / 100)) & ","
                    sql += "prezzolistino=" & RValuta(costo) & ","
                    sql += "sconto1=" & RValuta(CdblX(sconto1.Text)) & ","
                    sql += "sconto2=" & RValuta(CdblX(sconto2.Text)) & ","
                    sql += "sconto3=" & RValuta(CdblX(sconto3.Text)) & ","
                    sql += "sconto4=" & RValuta(CdblX(sconto4.Text))
                    sql += " where id=" & idriga


                    ' The parameter values must follow the order of the placeholders in sql: code,
                    ' barcode, description, brand, unit; code and description are upper-cased, and
                    ' the brand comes from the form rather than the sheet.
                    ComandoSql(sql, Codiceart.ToUpper, Ws.Cells(Numriga, 2).value & "", (Ws.Cells(Numriga, 3).value & "").ToUpper, marca.Text, Ws.Cells(Numriga, 5).value & "").Execute()
                    r.Close()
                End If
            End If
        End While
        xlsapp.Workbooks.Close()
        xlsapp.Quit()
        Cursor = Cursors.Default
        MsgBox("Operazione completata", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Restores the last file path, brand and three markups, and removes articles whose code is
    ''' empty or null.
    ''' </summary>
    Private Sub frmlistiniimport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        nomefiletxt.Text = LeggiValoredefault("listiniimportfile", 0)
        marca.Text = LeggiValoredefault("listiniimportmarca", 0)
        ricarica1.Text = LeggiValoredefault("listiniimportricarica1", 0)
        ricarica2.Text = LeggiValoredefault("listiniimportricarica2", 0)
        ricarica3.Text = LeggiValoredefault("listiniimportricarica3", 0)
        Conn.Execute("delete from magazz where codice='' or codice is null")

    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click

    End Sub

    Private Sub Label5_DoubleClick(sender As Object, e As EventArgs) Handles Label5.DoubleClick


    End Sub


    ''' <summary>
    ''' Previews a tab-separated file in the grid; each shown line needs at least twelve fields,
    ''' because every grid column reads the field of the same index.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs)
        OpenFileDialog1.Filter = "File CSV|*.csv"
        OpenFileDialog1.ShowDialog()

        Dim nomecompletofile As String = OpenFileDialog1.FileName
        Dim nomefile As String = OpenFileDialog1.SafeFileName
        If Not File.Exists(nomecompletofile) Then
            Exit Sub
        End If
        nomefiletxt.Text = nomecompletofile
        ScriviValoredefault("listiniimportfile", nomefiletxt.Text, 0)
        Dim r As New ADODB.Recordset
        ScriviValoredefault("listiniimportmarca", marca.Text, 0)
        ScriviValoredefault("listiniimportricarica1", ricarica1.Text, 0)
        ScriviValoredefault("listiniimportricarica2", ricarica2.Text, 0)
        ScriviValoredefault("listiniimportricarica3", ricarica3.Text, 0)

        FileOpen(1, nomefiletxt.Text, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        Dim Codiceart As String = ""
        Dim Numriga As Integer = 0
        Dim conta As Integer = 0
        Cursor = Cursors.WaitCursor

        griglia.ColumnCount = 0
        griglia.Rows.Clear()
        griglia.Columns.Add("Codice", "codice")
        griglia.Columns.Add("Codicebarre", "Codicebarre")
        griglia.Columns.Add("descrizione", "Descrizione")
        griglia.Columns.Add("Costo", "costo")
        griglia.Columns.Add("Prezzo", "Prezzo")
        griglia.Columns.Add("Prezzo intero", "Prezzo intero")
        griglia.Columns.Add("UM", "UM")
        griglia.Columns.Add("C.Iva", "C.iva")
        griglia.Columns.Add("Cod.forn.", "Cod.forn.")
        griglia.Columns.Add("Categoria", "Categoria")
        griglia.Columns.Add("Marca", "Marca")
        griglia.Columns.Add("famiglia", "Famiglia")
        Numriga = -1
        Dim riga, campi() As String
        While Not EOF(1)
            Numriga = Numriga + 1
            riga = LineInput(1)
            ' On the first pass a second line is read, so the header line is never shown and grid
            ' row 0 holds the first data line; at most 11 data lines are shown.
            If Numriga = 0 Then
                riga = LineInput(1)
            End If

            griglia.Rows.Add()
            campi = riga.Split(Chr(9))

            For I As Integer = 0 To griglia.ColumnCount - 1
                griglia.Item(I, Numriga).Value = campi(I)
            Next
            If Numriga = 10 Then
                Exit While
            End If
        End While
        FileClose(1)

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Creates articles from the tab-separated file in two passes: the first counts lines for the
    ''' confirmation and the progress bar, the second inserts each line whose code is not yet in
    ''' magazz.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs)

        Dim r As New ADODB.Recordset


        If Not File.Exists(nomefiletxt.Text) Then
            Exit Sub
        End If

        FileOpen(1, nomefiletxt.Text, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Dim riga As String = ""
        Dim Numriga As Integer = 0
        Dim conta As Integer = 0
        Dim campi1() As String
        Dim riga1 As String
        Dim contaduplicati As Integer = 0
        Cursor = Cursors.WaitCursor
        Do While Not EOF(1)
            Numriga = Numriga + 1
            riga = LineInput(1)
        Loop
        ' File number 1 is closed before it is opened again for the second pass, because VB will
        ' not open a file number that is already in use.
        FileClose(1)

        If MsgBox("Numero " & Numriga & " articoli da importare. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        ProgressBar1.Maximum = Numriga
        ProgressBar1.Value = 0
        Numriga = 1
        Dim idriga As Long = 0
        Conn.Execute("Delete from magazz where codice=''")
        FileOpen(1, nomefiletxt.Text, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Numriga = -1
        While Not EOF(1)
            Numriga = Numriga + 1
            ProgressBar1.Value = Numriga
            riga = LineInput(1)
            ' The header line is skipped here by reading a second line on the first iteration.
            If Numriga = 0 Then
                riga = LineInput(1)
            End If
            campi1 = riga.Split(Chr(9))
            riga1 = campi1(0).Trim

            If riga1 <> "" Then

                r.Open(ComandoSql("select * from magazz where codice=?", riga1), , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                ' An article whose code already exists is only counted and left unchanged; this
                ' import never updates existing rows.
                If Not r.BOF Then
                    contaduplicati = contaduplicati + 1
                Else
                    idriga = RecordVuotoMysql("magazz", Conn, "id", 0)
                    conta = conta + 1

                    Dim sql = "update magazz set "
                    sql += "codice=?,"
                    sql += "codicebarre=?,"
                    sql += "descrizione=?,"
                    ' Cost and price are rounded by Arrot to a step of one over ten to the number
                    ' of digits set in Parametri, e.g. 0.01 when the digits are 2.
                    sql += "costo=" & RValuta(Arrot(CdblX(campi1(3)), 1 / (10 ^ Parametri.Fields("cifrecosto").Value), 0)) & ","
                    sql += "prezzo1=" & RValuta(Arrot(CdblX(campi1(4)), 1 / (10 ^ Parametri.Fields("cifreprezzo").Value), 0)) & ","
                    sql += "prezzointero=" & RValuta(CdblX(campi1(5))) & ","
                    sql += "um1=?,"
                    sql += "codiceiva=" & CdblX(campi1(7)) & ","
                    sql += "codfornitore=" & CdblX(campi1(8)) & ","
                    sql += "categoria=?,"
                    sql += "marca=?"
                    sql += " where id=" & idriga
                    ' Fields map as 0 code, 1 barcode, 2 description, 3 cost, 4 price, 5
                    ' prezzointero, 6 unit, 7 VAT code, 8 supplier code, 9 category, 10 brand;
                    ' lines with fewer fields than 11 fail here.
                    ComandoSql(sql, campi1(0), campi1(1), campi1(2).ToUpper, campi1(6), campi1(9), campi1(10)).Execute()
                End If
                r.Close()
            End If

        End While
        FileClose(1)

        Cursor = Cursors.Default
        MsgBox("Operazione completata:" & vbCrLf & "Anagrafiche create: " & conta & vbCrLf & "Anagrafiche già esistenti: " & contaduplicati, MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Builds an ADO text command on Conn with one wide-string input parameter per value, bound to
    ''' the "?" placeholders in order; Nothing becomes an empty string, and the size is at least 1
    ''' so an empty value still has a positive length.
    ''' </summary>
    Private Function ComandoSql(testo As String, ParamArray valori() As String) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = testo
        cmd.CommandType = CommandTypeEnum.adCmdText
        For Each valore As String In valori
            Dim testovalore As String = If(valore, "")
            cmd.Parameters.Append(cmd.CreateParameter(, DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(testovalore.Length, 1), testovalore))
        Next
        Return cmd
    End Function


End Class
