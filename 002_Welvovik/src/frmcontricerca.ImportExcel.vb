' Adds accounting menu handlers to the search form. A bulk import turns each row of an Excel sheet
' into a journal entry by filling and saving a registration form. A VAT summary totals debit and
' credit per VAT account over the form's date range. Small launchers open other accounting windows
' modally. The import drives Excel through COM interop and maps columns by the header row, while
' the VAT summary queries ADODB over Conn and writes into a grid on a list form.
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting
Imports ADODB
Imports System.IO

Partial Public Class frmcontricerca
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each data row becomes one saved registration. A new FrmContRegistrazione is filled from the
    ''' cells whose header matches a known name, saved through its own save handler, then disposed.
    ''' Rows are read until the first row whose column A cell is empty, so column A must hold a
    ''' value on every row to be imported.
    ''' </summary>
    Private Sub ImportRegistrazioniDaFileExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportRegistrazioniDaFileExcelToolStripMenuItem.Click
        Dim vwb As Excel.Workbook
        Dim vXLS As Excel.Application
        Dim ShB As Excel.Worksheet
        Dim rs As New Recordset
        Dim riga As String
        Dim colonne() As String = {"Data", "Causale", "DataDocumento", "NumeroDocumento", "Note", "ContoDare", "ContoAvere", "Importo", "Dare", "Avere"}
        ' Lists the expected headers before the file is picked; only these names, in any letter
        ' case, are recognised.
        Dim Mess As String = "Struttura file Excel: Prima riga con intestazione colonne: " & vbNewLine
        For Each Col As String In colonne
            Mess = Mess & Col & " "
        Next
        MsgBox(Mess, MsgBoxStyle.Information)
        OpenFileDialog1.Filter = "File Excel|*.xlsx;*.xls"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim NomeFile As String = OpenFileDialog1.FileName
        Dim NomeFileSenzaPercorso As String = OpenFileDialog1.SafeFileName
        ' Cancelling the dialog leaves FileName empty, so File.Exists fails and Excel is never
        ' started.
        If Not File.Exists(NomeFile) Then Return
        vXLS = New Excel.Application
        ' Finally closes the workbook and quits Excel even if a row fails. The exception still
        ' propagates afterwards, so the completion message appears only when every row was
        ' processed.
        Try
        vwb = vXLS.Workbooks.Open(NomeFile)
        vXLS.Visible = False
        vwb.Activate()
        ' Only the first worksheet is read.
        ShB = vwb.Worksheets(1)
        ShB.Activate()
        ShB = vXLS.ActiveSheet
        riga = ""
        Dim idriga As Integer = 0
        Dim iRec As Integer = 0
        Dim iRec2 As Integer = 0
        Cursor = Cursors.WaitCursor
        Dim teste As New List(Of String)

        ' Headers are uppercased, so matching ignores case. Blank header cells are stored as empty
        ' strings so they match nothing and keep teste's index equal to the column number minus
        ' one. Headers beyond column 50 are ignored.
        For i = 1 To 50
            If Not IsNothing(ShB.Cells(1, i).value) Then
                teste.Add(ShB.Cells(1, i).value.ToString.ToUpper)
            Else
                teste.Add("")
            End If
        Next
        ProgressBar1.Maximum = idriga + 1
        ProgressBar1.Value = 0
        idriga = 1
        Dim contarec As Long = 0
        ' riga starts as an empty string so the loop is entered; it actually ends through Exit Do
        ' on an empty column A. Row 1 is the header, so idriga reaches 2 before the first read.
        Do Until IsNothing(riga)
            idriga = idriga + 1
            If IsNothing(ShB.Cells(idriga, 1).value) Then
                Exit Do
            End If
            riga = ShB.Cells(idriga, 1).value.ToString.Trim
            ' A column A cell holding only spaces is skipped without ending the import, unlike an
            ' empty cell.
            If riga = "" Then Continue Do
            Dim rg As New FrmContRegistrazione
            ' Columns are visited left to right, so when two headers write the same control, such
            ' as IMPORTO and DARE, the rightmost column wins.
            For IC As Integer = 1 To teste.Count
                If IsNothing(teste(IC - 1)) Then Continue For
                If teste(IC - 1) = "DATA" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        rg.DataRegistrazione.Text = ShB.Cells(idriga, IC).value
                    End If
                End If
                If teste(IC - 1) = "CAUSALE" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        rg.idcausale.Text = ShB.Cells(idriga, IC).value
                    End If
                End If
                If teste(IC - 1) = "DATADOCUMENTO" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        rg.Datadocumento.Text = ShB.Cells(idriga, IC).value
                    End If
                End If
                If teste(IC - 1) = "NUMERODOCUMENTO" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        rg.NumeroDocumento.Text = ShB.Cells(idriga, IC).value
                    End If
                End If
                If teste(IC - 1) = "NOTE" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        rg.note.Text = ShB.Cells(idriga, IC).value
                    End If
                End If
                If teste(IC - 1) = "CONTODARE" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        rg.TableLayoutPanel1.Controls("codice_00").Text = ShB.Cells(idriga, IC).value
                    End If
                End If
                If teste(IC - 1) = "CONTOAVERE" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        rg.TableLayoutPanel1.Controls("codice_01").Text = ShB.Cells(idriga, IC).value
                    End If
                End If
                If teste(IC - 1) = "DARE" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        If Not mylibreria.CdblX(ShB.Cells(idriga, IC).value) = 0 Then
                            rg.TableLayoutPanel1.Controls("ImportoDare_00").Text = Math.Abs(ShB.Cells(idriga, IC).value)
                            rg.TableLayoutPanel1.Controls("ImportoAvere_01").Text = Math.Abs(ShB.Cells(idriga, IC).value)
                        End If
                    End If
                End If
                If teste(IC - 1) = "AVERE" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        If Not mylibreria.CdblX(ShB.Cells(idriga, IC).value) = 0 Then
                            rg.TableLayoutPanel1.Controls("ImportoDare_01").Text = ShB.Cells(idriga, IC).value
                            rg.TableLayoutPanel1.Controls("ImportoAvere_00").Text = ShB.Cells(idriga, IC).value
                        End If
                    End If
                End If
                If teste(IC - 1) = "IMPORTO" Then
                    If Not IsNothing(ShB.Cells(idriga, IC).value) Then
                        If Not mylibreria.CdblX(ShB.Cells(idriga, IC).value) = 0 Then
                            If mylibreria.CdblX(ShB.Cells(idriga, IC).value) > 0 Then 'Avere
                                rg.TableLayoutPanel1.Controls("ImportoAvere_00").Text = ShB.Cells(idriga, IC).value
                                rg.TableLayoutPanel1.Controls("ImportoDare_01").Text = ShB.Cells(idriga, IC).value
                            End If
                            If mylibreria.CdblX(ShB.Cells(idriga, IC).value) < 0 Then
                                rg.TableLayoutPanel1.Controls("ImportoDare_00").Text = Math.Abs(mylibreria.CdblX(ShB.Cells(idriga, IC).value))
                                rg.TableLayoutPanel1.Controls("ImportoAvere_01").Text = Math.Abs(mylibreria.CdblX(ShB.Cells(idriga, IC).value))
                            End If
                        End If
                    End If
                End If
            Next
            ' Saving goes through the registration form's own click handler, so the same code path
            ' as manual entry runs. The form is never shown and is disposed right after.
            rg.btn_salva_Click(sender, e)
            rg.Dispose()
        Loop

        Finally
        ' Closes the workbooks first, then quits the hidden Excel instance started above.
        vXLS.Workbooks.Close()
        vXLS.Quit()
        Cursor = Cursors.Default
        End Try
        MsgBox("Operazione completata", MsgBoxStyle.Information)
        Return
    End Sub

    ''' <summary>
    ''' Opens the ledger form modally and disposes it once closed; the other launcher handlers below
    ''' follow the same pattern with their own forms.
    ''' </summary>
    Private Sub MastrinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MastrinoToolStripMenuItem.Click
        Dim frm As New frmclientiestrattoconto
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub PianoDeiContiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PianoDeiContiToolStripMenuItem.Click
        Dim frm As New frmContPiano
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub CausaliContabilitàToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CausaliContabilitàToolStripMenuItem.Click
        Dim frm As New frmcontcausali
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' For every VAT-flagged account, sums debit and credit detail amounts within the date range
    ''' and shows the net on one side. It then appends totals and the overall balance.
    ''' </summary>
    Private Sub ConteggioIvaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConteggioIvaToolStripMenuItem.Click
        Dim frm As New FrmElenco
        frm.Text = "Conteggio iva dal " & dalladata.Text & " al " & alladata.Text

        With frm.griglia
            .ColumnCount = 0
            .AlternatingRowsDefaultCellStyle.BackColor = Nothing
            With frm.griglia
                .Columns.Add("codice", "Codice")
                .Columns.Add("descrizione", "Conto'")
                .Columns.Add("dare", "Dare")
                .Columns.Add("avere", "Avere")
                .Columns("dare").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("avere").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' The grid is emptied, so lastRow tracks the index of the row just appended,
                ' starting at 0.
                .RowCount = 0
                Dim tdare As Double = 0
                Dim tavere As Double = 0
                Dim lastRow As Integer = -1
                Dim rs As New Recordset

                ' contoiva is used directly as a boolean condition, and accounts are listed
                ' alphabetically by description.
                rs.Open("select * from ContPiano where contoiva order by descrizione", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                Dim rs1 As New Recordset
                Do Until rs.EOF

                    Dim codice As Object = rs.Fields("Codice").Value
                    lastRow += 1
                    .Rows.Add()
                    .Item("codice", lastRow).Value = rs.Fields("codice").Value
                    .Item("descrizione", lastRow).Value = rs.Fields("descrizione").Value

                    Dim sqlT As String = ""
                    sqlT = "select sum(importodare) as td,sum(importoavere) as ta from contregistrazionidett "
                    sqlT = sqlT & " left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione "
                    ' "where true" lets each optional filter be appended with a leading "and". A
                    ' date bound is added only when its text parses as a date, so an empty field
                    ' leaves that side of the range open.
                    sqlT = sqlT & " where true"
                    If IsDate(mylibreria.pdata(dalladata.Text)) Then
                        sqlT = sqlT & " and dataregistrazione>=" & mylibreria.str_to_date(mylibreria.pdata(dalladata.Text))
                    End If
                    If IsDate(mylibreria.pdata(alladata.Text)) Then
                        sqlT = sqlT & " and dataregistrazione<=" & mylibreria.str_to_date(mylibreria.pdata(alladata.Text))
                    End If
                    ' The account code is bound as a command parameter rather than concatenated
                    ' into the SQL.
                    sqlT = sqlT & " and codice=?"
                    sqlT = sqlT & " and idcausale<>3" ' Non considero la causale per apertura conti
                    Dim cmd As New ADODB.Command
                    cmd.ActiveConnection = Conn
                    cmd.CommandText = sqlT
                    cmd.Parameters.Append(cmd.CreateParameter("codice", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, codice))
                    ' rs1 is reused for every account, so it is closed after reading before the
                    ' next Open.
                    rs1.Open(cmd, , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    ' SQL SUM yields null when no detail rows match, so both totals pass through
                    ' Nulloto0 before the subtraction.
                    Dim td As Decimal = mylibreria.Nulloto0(rs1.Fields("Td").Value)
                    Dim ta As Decimal = mylibreria.Nulloto0(rs1.Fields("Ta").Value)

                    ' Only the net is shown. Debits 500 and credits 200 give 300 under Dare,
                    ' debits 200 and credits 500 give 300 under Avere, and a zero net leaves both
                    ' cells empty and adds to neither total.
                    Dim st As Double = mylibreria.CdblX(td) - mylibreria.CdblX(ta)
                    If st > 0 Then
                        .Item("dare", lastRow).Value = Format(st, SFormato)
                        tdare += st
                    End If
                    If st < 0 Then
                        .Item("avere", lastRow).Value = Format(Math.Abs(st), Module1.SFormato)
                        tavere += Math.Abs(st)
                    End If
                    rs1.Close()
                    rs.MoveNext()
                Loop
                rs.Close()
                ' A blank separator row precedes the Totali and Saldo rows.
                lastRow += 1
                .Rows.Add()
                lastRow += 1
                .Rows.Add()
                .Item("descrizione", lastRow).Value = "Totali"
                .Item("dare", lastRow).Value = Format(tdare, Module1.SFormato)
                .Item("avere", lastRow).Value = Format(tavere, Module1.SFormato)
                lastRow += 1
                .Rows.Add()
                .Item("descrizione", lastRow).Value = "Saldo"
                ' Saldo is the difference placed on the larger side, e.g. 1200 Dare and 800 Avere
                ' give 400 Dare. When the totals are equal the Else branch writes 0 under Avere.
                If tdare - tavere > 0 Then
                    .Item("dare", lastRow).Value = Format(tdare - tavere, Module1.SFormato)
                Else
                    .Item("avere", lastRow).Value = Format(tavere - tdare, Module1.SFormato)
                End If

            End With
        End With
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Dim frm As New frmContRiepilogo
        frm.ShowDialog()
        frm.Dispose()
    End Sub

End Class
