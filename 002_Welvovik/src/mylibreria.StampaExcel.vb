' Fills an Excel template with values from a form's controls, then prints it, exports it to PDF,
' or leaves it open in Excel. Each worksheet is processed in turn. The form caption replaces
' <<me.text>>, and pictures are re-inserted from the assets folder. Then, for each listed control
' name, the code fills grid placeholders down rows, writes checkboxes as SI/NO, and writes other
' controls' text. The whole Excel session runs inside a Try, so any failure quits Excel and
' rethrows.
Imports System.IO
Imports Welvovik.mylibreria
Imports Microsoft.Office.Interop
Imports System.Web
Imports FastMember
Imports System.Security.Cryptography
Imports System.Reflection
Imports Microsoft.Win32
Imports Newtonsoft.Json.Linq


Partial Module mylibreria

    ''' <summary>
    ''' With Salvainpdf set, the PDF export replaces printing. Otherwise ApriExcel decides between
    ''' printing NCopie times to Nomestampante and leaving Excel visible. An empty or Nothing
    ''' mylistacampi means every control in the form's collection.
    ''' </summary>
    Public Sub Stampaxlsx(mypath As String, myform As Form, Optional mylistacampi As List(Of String) = Nothing, Optional Nomestampante As String = "", Optional Salvainpdf As Boolean = False, Optional Nomefilepdf As String = "", Optional CreaRigheGriglia As Boolean = True, Optional NCopie As Integer = 1, Optional ApriExcel As Boolean = False)
        'Stampa su un file xlsx
        If Not File.Exists(mypath) Then
            ' A missing template is retried with the .xlsm extension, so "modello.xlsx" falls back
            ' to "modello.xlsm". Only when both are missing does the method show a message and
            ' return.
            mypath = Path.ChangeExtension(mypath, ".xlsm")
            If Not File.Exists(mypath) Then
                MsgBox("File modello " & mypath & " non trovato.", vbCritical)
                Exit Sub
            End If
        End If
        Dim Objcontrol As New ControlsCollection(myform)
        Dim Giarighe As Boolean = False
        Dim key As RegistryKey
        ' If Excel's ProgID is not registered, the method returns silently before any Excel
        ' instance is created.
        key = Registry.ClassesRoot.OpenSubKey("Excel.Application", False)
        If IsNothing(key) Then Exit Sub
        Dim xlApp As New Microsoft.Office.Interop.Excel.Application
        xlApp.Visible = False
        Dim mywb As Microsoft.Office.Interop.Excel.Workbook
        Dim mysheet As Microsoft.Office.Interop.Excel.Worksheet

        ' This check runs after Excel has started, so the instance must be quit before leaving.
        ' ToUpper makes the comparison case-insensitive.
        If Path.GetExtension(mypath).ToUpper <> ".XLSX" AndAlso Path.GetExtension(mypath).ToUpper <> ".XLSM" Then
            MsgBox("File non compatibile", vbExclamation)
            xlApp.Quit()
            Exit Sub
        End If
        Try
        mywb = xlApp.Workbooks.Open(mypath)
        mywb.Activate()
        For Each mysheet In mywb.Worksheets
            Dim itr1 As Integer
            Dim myvar As String = ""

            ' The list is filled with every control name on the first sheet. Because it is then
            ' non-empty, later sheets reuse the same list.
            If IsNothing(mylistacampi) OrElse mylistacampi.Count = 0 Then
                'Stampa tutti i campi
                mylistacampi = New List(Of String)
                For Each kvp As Control In Objcontrol.Controls
                    mylistacampi.Add(kvp.Name)
                    Debug.Print(kvp.Name)
                Next
            End If

            itr1 = 1
            Dim myarea As String = "<<me.text>>"
            ' The sixth Find argument, 1, searches forward. In the Replace call, LookAt:=2
            ' replaces the placeholder even inside a cell with other text, and SearchOrder:=1
            ' scans by rows.
            Dim myfind As Microsoft.Office.Interop.Excel.Range = mysheet.Cells.Find(myarea, , , , , 1)
            If Not IsNothing(myfind) Then
                Dim nuovo_valore As String = myform.Text
                mysheet.Cells.Replace(What:=myarea, Replacement:=nuovo_valore, LookAt:=2, SearchOrder:=1)
            End If

            'ELIMINO LE IMMAGINI E LE RIAGGIUNGO PER RIASSEGNARE LA POSIZIONE
            For Each pic In mysheet.Pictures

                Dim mynome = pic.name.ToString
                ' Only pictures whose name matches a PNG in the assets folder are replaced. Each
                ' replacement keeps the old Top and Left.
                If File.Exists(My.Application.Info.DirectoryPath & "\assets\" & mynome & ".png") = True Then
                    Dim pictop = pic.Top
                    Dim picleft = pic.Left
                    pic.Delete
                    With mysheet.Pictures.Insert(My.Application.Info.DirectoryPath & "\assets\" & mynome & ".png")

                        .Top = pictop
                        .Left = picleft

                    End With
                End If
            Next

            'Stampa per ogni campo che sarà nella mylistacampi
            For Each myvar In mylistacampi
                ' Empty names and names not in the collection are skipped without notice.
                If myvar <> "" AndAlso Objcontrol.Controls.Contains(myvar) Then
                    If TypeOf Objcontrol.Controls(myvar) Is DataGridView Then
                        Giarighe = False
                        'Stampo in orizzontale (le righe)
                        Dim mygriglia As DataGridView = Objcontrol.Controls(myvar)
                        Dim myclone As New DataGridView
                        ' The columns are cloned first, so that the copied rows below can be added
                        ' to the copy.
                        myclone.Columns.AddRange(mygriglia.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) DirectCast(c.Clone(), DataGridViewColumn)).ToArray())

                        For Each row As DataGridViewRow In mygriglia.Rows
                            If Not row.IsNewRow Then
                                ' The values are copied cell by cell into the cloned row, and the
                                ' new-row placeholder is excluded.
                                Dim clonedrow As DataGridViewRow = CType(row.Clone, DataGridViewRow)
                                For ifor = 0 To row.Cells.Count - 1
                                    clonedrow.Cells(ifor).Value = row.Cells(ifor).Value
                                Next
                                myclone.Rows.Add(clonedrow)
                            End If
                        Next
                        Dim Nrighe As Integer = myclone.Rows.Count
                        'elimino eventuali righe vuote a fine griglia:
                        For i = Nrighe - 1 To 0 Step -1
                            If myclone.Rows(i).Cells.Cast(Of DataGridViewCell)().Take(3).All(Function(c) IsNothing(c.Value)) Then

                            Else
                                myclone.RowCount = i + 1
                                Exit For
                            End If
                        Next
                        For igriglia = 0 To DirectCast(Objcontrol.Controls(myvar), DataGridView).ColumnCount - 1
                            ' Each column index of the original grid builds one placeholder from
                            ' the lowercased control name.
                            Dim myfindgriglia As String = "<<" & myvar.ToLower & "_" & giust(igriglia, "0", 2) & ">>"
                            Dim mycella As Microsoft.Office.Interop.Excel.Range = mysheet.Cells.Find(myfindgriglia, , , , , 1)
                            If Not IsNothing(mycella) Then
                                Dim coordinateWord As String = mycella(1, 1).address
                                coordinateWord = coordinateWord.Replace("$", "")
                                ' stRiga holds the column number of the found cell (A=1, AA=27).
                                ' stColonna holds the row number.
                                ' For example, "$C$5" becomes "C5", giving stRiga 3 and stColonna
                                ' 5.
                                Dim stRiga As Integer = mycella.Column
                                Dim stColonna As Integer = mycella.Row

                                If CreaRigheGriglia Then
                                    ' Giarighe is reset per grid, so rows are inserted only once,
                                    ' at the first matching column. RowCount - 1 rows are inserted
                                    ' because the placeholder row holds the first data row: 4 rows
                                    ' insert 3 below stColonna. Insertion shifts everything below,
                                    ' including later placeholders, which Find then locates at
                                    ' their new rows.
                                    If Not Giarighe Then
                                        Dim RowCount = myclone.RowCount - 1
                                        If RowCount > 0 Then
                                            mysheet.Rows(stColonna + 1).Resize(RowCount).insert
                                        End If
                                        Giarighe = True
                                    End If
                                End If
                                ' The placeholder cell is cleared first, so a Nothing value in the
                                ' first row leaves it blank.
                                mysheet.Cells(stColonna, stRiga).value = ""
                                ' The original grid's RowCount is used here, not the trimmed copy.
                                Dim NrigheGriglia As Integer = DirectCast(Objcontrol.Controls(myvar), DataGridView).RowCount
                                For irow As Integer = 0 To NrigheGriglia - 1
                                    ' When rows are not pre-created, reaching a <<griglia_stop>>
                                    ' cell inserts one row at the current target row. This pushes
                                    ' the marker down, so the reserved area grows only as the data
                                    ' reaches it. It never happens on the last row.
                                    If Not CreaRigheGriglia And irow < NrigheGriglia - 1 And NullotoVuoto(mysheet.Cells(stColonna + irow, stRiga).value) = "<<griglia_stop>>" Then
                                        mysheet.Rows(stColonna + irow).Resize(1).insert
                                    End If

                                    Dim nValue = DirectCast(Objcontrol.Controls(myvar), DataGridView).Rows(irow).Cells(igriglia).Value
                                    If Not IsNothing(nValue) Then
                                        ' Carriage returns are removed and line feeds are kept, so
                                        ' multi-line text keeps single line breaks in the cell. A
                                        ' Nothing value leaves the cell untouched.
                                        mysheet.Cells(stColonna + irow, stRiga).value = nValue.ToString.Replace(vbCr, "")
                                    End If

                                Next
                                If DirectCast(Objcontrol.Controls(myvar), DataGridView).RowCount = 0 Then
                                    mysheet.Cells(stColonna, stRiga).value = ""
                                End If
                            End If
                            myclone.RowCount = Nrighe
                        Next
                        ' After all of the grid's columns are written, any remaining stop markers
                        ' on the sheet are erased.
                        myarea = "<<griglia_stop>>"
                        myfind = mysheet.Cells.Find(myarea, , , , , 1)
                        If Not IsNothing(myfind) Then
                            Dim nuovo_valore_grigliastop As String
                            nuovo_valore_grigliastop = ""
                            mysheet.Cells.Replace(What:=myarea, Replacement:=nuovo_valore_grigliastop, LookAt:=2, SearchOrder:=1)
                        End If
                    Else
                        If TypeOf Objcontrol.Controls(myvar) Is CheckBox Then
                            'Verifica che il Excel richieda quella variabile:
                            Dim area As String = "<<" & myvar & ">>"
                            Dim myfind2 As Microsoft.Office.Interop.Excel.Range = mysheet.Cells.Find(area, , , , , 1)
                            If Not IsNothing(myfind2) Then
                                ' The checkbox's Checked state becomes SI or NO.
                                Dim nuovo_valore As String = IIf(DirectCast(Objcontrol.Controls(myvar), CheckBox).Checked, "SI", "NO")
                                mysheet.Cells.Replace(What:=area, Replacement:=nuovo_valore, LookAt:=2, SearchOrder:=1)
                            End If
                        Else
                            ' PictureBox controls are skipped here. Images are handled only by the
                            ' assets re-insertion above.
                            If TypeOf Objcontrol.Controls(myvar) Is PictureBox Then
                            Else
                                'Verifica che il Excel lo richieda quella variabile:
                                Dim area As String = "<<" & myvar & ">>"
                                Dim myfind2 As Microsoft.Office.Interop.Excel.Range = mysheet.Cells.Find(area, , , , , 1)
                                If Not IsNothing(myfind2) Then

                                    Dim nuovo_valore As String
                                    nuovo_valore = Objcontrol.Controls(myvar).Text.Replace(vbCr, "")

                                    Dim ListameStringhe As New List(Of String)
                                    ' Empty text still yields one empty chunk, so the placeholder
                                    ' is removed rather than left in the sheet.
                                    If nuovo_valore.Length = 0 Then ListameStringhe.Add(nuovo_valore)
                                    ' Mid splits the text into 200-character chunks. 450
                                    ' characters give chunks of 200, 200 and 50.
                                    For i = 1 To nuovo_valore.Length Step 200
                                        ListameStringhe.Add(Mid(nuovo_valore, i, 200))
                                    Next
                                    For istringa = 0 To ListameStringhe.Count - 1
                                        nuovo_valore = ListameStringhe.Item(istringa)
                                        ' Every chunk but the last is followed by the placeholder
                                        ' again, so the next Replace appends after it. With three
                                        ' chunks, the cell ends up holding all 450 characters in
                                        ' order.
                                        If istringa < ListameStringhe.Count - 1 Then nuovo_valore = nuovo_valore & "<<" & myvar & ">>"
                                        mysheet.Cells.Replace(What:=area, Replacement:=nuovo_valore, LookAt:=2, SearchOrder:=1)
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
                itr1 = itr1 + 1
            Next
        Next
        ' Marking the workbook as saved stops Close and Quit from prompting. The filled values are
        ' never written back to the template file.
        mywb.Saved = True
        If Salvainpdf Then
            Try
                ' Type 0 is the PDF format. IgnorePrintAreas:=True exports the sheets without
                ' their print areas. An export error is shown, and Excel is still closed
                ' afterwards.
                mywb.ExportAsFixedFormat(Type:=0, Filename:=Nomefilepdf, IgnorePrintAreas:=True)
            Catch ex As Exception
                MsgBox(ex.Message, vbExclamation)
            End Try
            xlApp.Workbooks.Close()
            xlApp.Quit()
        Else
            If Not ApriExcel Then
                Dim myprinter As String = ""
                ' One copy is printed per iteration, so NCopie of 0 or less prints nothing.
                For iprint = 1 To NCopie
                    mywb.PrintOutEx(Copies:=1, ActivePrinter:=Nomestampante, Collate:=True, IgnorePrintAreas:=True)
                Next
                mywb.Close(False)
                xlApp.Quit()
            Else
                ''EXCEL VISIBILE:
                xlApp.Visible = True
            End If
        End If
        Catch
            ' Alerts are turned off so that quitting does not prompt about the unsaved workbook.
            ' The original exception then reaches the caller.
            xlApp.DisplayAlerts = False
            xlApp.Quit()
            Throw
        End Try
    End Sub

End Module
