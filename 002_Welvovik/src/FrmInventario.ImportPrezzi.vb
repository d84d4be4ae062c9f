' Lets the user pick an Excel workbook and, for each data row of its first sheet, looks up the
' article by code in the magazz table and overwrites only its cost, prices and VAT code. The first
' row is read as a header, and its uppercased names decide which column feeds which field, so
' columns may come in any order and fields without a column are left untouched in the database. A
' single click handler does all the work: it opens Excel hidden, checks the header, asks for
' confirmation with the row count, then walks the rows while advancing the progress bar. It closes
' the workbook without saving when the header check fails, when the user declines, and after the
' loop ends.
Imports Microsoft.Office.Interop
Imports System.IO
Imports ADODB
Partial Public Class FrmInventario
    Inherits System.Windows.Forms.Form

    Private Sub ImportaSoloPrezziToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaSoloPrezziToolStripMenuItem.Click
        Dim App As Excel.Application
        Dim Wb As Excel.Workbook
        Dim Ws As Excel.Worksheet

        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        OpenFileDialog1.Filter = "File Excel|*.xlsx;*.xls"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim strfile As String = OpenFileDialog1.FileName
        Dim nomefile As String = OpenFileDialog1.SafeFileName
        ' If the dialog is cancelled, FileName stays empty, so this check ends the handler before
        ' Excel is started.
        If Not System.IO.File.Exists(strfile) Then
            Exit Sub
        End If
        App = New Excel.ApplicationClass()
        Wb = App.Workbooks.Open(strfile)
        App.Visible = False
        Wb.Activate()
        ' Only the first worksheet is imported; the rest of the workbook is ignored.
        Ws = CType(Wb.Worksheets(1), Excel.Worksheet)
        Ws.Activate()
        ' The rows are read from the first sheet, activated above.
        Ws = CType(App.ActiveSheet, Excel.Worksheet)
        Dim c As String = ""
        Dim ii As Integer = 0
        Dim i As Integer = 0
        Dim nr As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        Dim vettIntestaz As New List(Of String)
        Dim nriga As Integer
        ' Blank header cells are stored as "" so that list index j-1 always stays aligned with
        ' sheet column j.
        Dim nrCol As Integer = Ws.UsedRange.Columns.Count
        For j As Integer = 1 To nrCol
            If Not IsNothing(Ws.Cells(1, j).value) AndAlso Ws.Cells(1, j).VALUE <> "" Then
                vettIntestaz.Add(Ws.Cells(1, j).VALUE.ToString.ToUpper)
            Else
                vettIntestaz.Add("")
            End If
        Next
        ' Column A must be headed CODICE in any letter case, since the headers were uppercased.
        ' Setting Saved to True lets the workbook close without a save prompt.
        If vettIntestaz(0) <> "CODICE" Then
            MsgBox("Attenzione, formato file Excel non valido. (Codice, Codicebarre, Descrizione,Prezzo1,Prezzo2,Prezzo3,Costo,codiceiva,...)", MsgBoxStyle.Exclamation)
            Wb.Saved = True
            App.Workbooks.Close()
            App.Quit()
            Me.Cursor = Cursors.Default
            Exit Sub

        End If
        nriga = 0
        ' The count includes the header row, so the prompt shows nriga-1. For example, a used
        ' range of 51 rows reports 50, and the loop then reads rows 2 to 51.
        nriga = Ws.usedrange.Rows.Count
        If MsgBox("Numero righe da importare " & nriga - 1 & vbCrLf & "Continuare?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Wb.Saved = True : App.Workbooks.Close() : App.Quit() : Me.Cursor = Cursors.Default : Exit Sub

        ' Maximum equals the last row index, so Value = ii never exceeds it. Skipped rows do not
        ' move the bar.
        ProgressBar1.Maximum = nriga
        ProgressBar1.Value = 0
        ii = 1
        For ii = 2 To nriga
            ' Rows whose column A is empty are skipped entirely, with no lookup and no update.
            If Not IsNothing(Ws.Cells(ii, 1)) AndAlso CStr(Ws.Cells(ii, 1).value) <> "" Then 'Controlla che non sia vuoto
                ProgressBar1.Value = ii
                Dim varcodice As String = ""
                Dim varcodicebarre As String = ""
                Dim vardescrizione As String = ""
                Dim varum As String = ""
                Dim varquantita As Single = 0
                Dim varcosto As Decimal = 0
                Dim varp1 As Decimal = 0
                Dim varp2 As Decimal = 0
                Dim varp3 As Decimal = 0
                Dim varcat As String = ""
                Dim varcodiceiva As Integer = 0

                ' Each column's header picks the variable that receives its value. If a header
                ' appears twice, the later column wins because it overwrites the earlier one.
                ' Empty cells keep the defaults of "" or 0.
                For j As Integer = 1 To vettIntestaz.Count
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "CODICE" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varcodice = Ws.Cells(ii, j).value
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "CODICEBARRE" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varcodicebarre = Ws.Cells(ii, j).value
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "DESCRIZIONE" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            vardescrizione = Ws.Cells(ii, j).value
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "UM1" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varum = Ws.Cells(ii, j).value
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "QUANTITA" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varquantita = mylibreria.CdblX(Ws.Cells(ii, j).value)
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "COSTO" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varcosto = mylibreria.CdblX(Ws.Cells(ii, j).value)
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "PREZZO1" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varp1 = mylibreria.CdblX(Ws.Cells(ii, j).value)
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "PREZZO2" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varp2 = mylibreria.CdblX(Ws.Cells(ii, j).value)
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "PREZZO3" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varp3 = mylibreria.CdblX(Ws.Cells(ii, j).value)
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "CATEGORIA" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varcat = mylibreria.CdblX(Ws.Cells(ii, j).value)
                        End If
                    End If
                    If Not IsNothing(vettIntestaz(j - 1)) AndAlso vettIntestaz(j - 1) = "CODICEIVA" Then
                        If Not IsNothing(Ws.Cells(ii, j).value) Then
                            varcodiceiva = mylibreria.CdblX(Ws.Cells(ii, j).value)
                        End If
                    End If
                Next

                'cerca codice in archivio e aggiorna
                If varcodice <> "" Then
                    Dim idmagazz As Long = 0
                    Dim cmd As New ADODB.Command
                    cmd.ActiveConnection = Conn
                    cmd.CommandText = "Select * from magazz where codice=? limit 1"
                    ' The code is bound as a parameter sized to its own length. With limit 1, only
                    ' the first matching record is used if the code is duplicated.
                    cmd.Parameters.Append(cmd.CreateParameter("codice", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, varcodice.Length, varcodice))
                    rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    ' An empty result leaves idmagazz at 0, so codes missing from the archive are
                    ' ignored and never inserted.
                    If Not rs.BOF Then
                        idmagazz = rs.Fields("id").Value
                    End If
                    rs.Close()
                    If idmagazz <> 0 Then
                        'UPDATE 
                        Dim upd As String = ""
                        ' Only fields whose header exists are written, so a blank cell under a
                        ' present header writes 0. Each piece starts with a comma. With COSTO and
                        ' PREZZO2 columns, upd is ",costo=…,prezzo2=…", and Substring(1) drops the
                        ' leading comma.
                        If vettIntestaz.Contains("COSTO") Then upd &= ",costo=" & mylibreria.RValuta(varcosto)
                        If vettIntestaz.Contains("PREZZO1") Then upd &= ",prezzo1=" & mylibreria.RValuta(varp1)
                        If vettIntestaz.Contains("PREZZO2") Then upd &= ",prezzo2=" & mylibreria.RValuta(varp2)
                        If vettIntestaz.Contains("PREZZO3") Then upd &= ",prezzo3=" & mylibreria.RValuta(varp3)
                        If vettIntestaz.Contains("CODICEIVA") Then upd &= ",codiceiva=" & varcodiceiva
                        ' A sheet holding only CODICE, DESCRIZIONE and similar non-price columns
                        ' produces an empty upd, so no statement is executed.
                        If upd <> "" Then Conn.Execute("Update magazz set " & upd.Substring(1) & " where id=" & idmagazz)
                    End If

                End If

            End If
        Next
        ' The workbook is closed without saving, and Quit ends the hidden Excel instance started
        ' by this handler.
        Wb.Saved = True
        App.Workbooks.Close()
        App.Quit()
        Me.Cursor = Cursors.Default
        MsgBox("Operazione completata", vbInformation)
    End Sub

End Class
