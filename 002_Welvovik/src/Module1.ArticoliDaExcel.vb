Imports System.Data.OleDb
Imports System.Management
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports Microsoft
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop
Imports System.IO.Ports
Imports Newtonsoft.Json
Imports OrdercardLibrary
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Reflection
Imports System.Web.HttpUtility
Partial Module Module1


    Public Function CreaAnagraficaDaFileExcel(Nomefile As String, Progressbar1 As ProgressBar) As Boolean
        Dim app As Microsoft.Office.Interop.Excel.Application
        Dim oWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim oWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim rs As New ADODB.Recordset
        Dim rstaglie As New ADODB.Recordset
        Dim rsc As New ADODB.Recordset
        If Not System.IO.File.Exists(Nomefile) Then
            Return False
        End If


        Dim Imported As Integer = 0
        Dim Updated As Integer = 0
        Dim Ideleted As New List(Of Long)
        Dim Arimosso As New List(Of Decimal)
        Dim Aaggiunto As New List(Of Decimal)
        app = New Microsoft.Office.Interop.Excel.Application()
        Try
        oWorkBook = app.Workbooks.Open(Nomefile)
        app.Visible = False
        oWorkBook.Activate()
        oWorkSheet = oWorkBook.Worksheets(1)
        oWorkSheet.Activate()
        oWorkSheet = app.ActiveSheet

        Dim Codice As String = ""
        Dim riga As Integer = 0
        Dim Acolonne As New List(Of String)
        ' The header row is read cell by cell, and blank or empty cells are stored as "" so that
        ' Acolonne(coloncol - 1) always lines up with sheet column coloncol in the loops below.
        For j = 1 To oWorkSheet.UsedRange.Columns.Count
            If Not IsNothing(oWorkSheet.Cells(1, j).value) Then
                If oWorkSheet.Cells(1, j).value <> "" Then
                    Acolonne.Add(oWorkSheet.Cells(1, j).value.ToString.ToUpper)
                Else
                    Acolonne.Add("")
                End If
            Else
                Acolonne.Add("")
            End If
        Next

        ' Column 1 must be headed CODICE, while DESCRIZIONE may sit in any column; the headers
        ' were upper-cased above, so "Codice" also passes.
        If Acolonne(0) <> "CODICE" Or Not Acolonne.Contains("DESCRIZIONE") Then
            Return False
        End If

        Dim qnt As Integer = 0

        qnt = oWorkSheet.UsedRange.Rows.Count
        ' The count shown is qnt - 1 because row 1 is the header. Answering No leaves through Exit
        ' Function, so the result is False, and the Finally block still closes Excel.
        Dim rispostamsg = MsgBox("Numero righe da elaborare per creazione anagrafica articolo " & qnt - 1 & vbCrLf & "Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If rispostamsg = MsgBoxResult.No Then
            Exit Function
        End If

        ' Rows 2 to qnt drive the bar, so its value never exceeds the maximum of qnt + 1.
        Progressbar1.Maximum = qnt + 1
        Progressbar1.Value = 0
        riga = 1
        Dim idnuovoarticolo As Long = 0
        Conn.Execute("Delete from magazz where codice=''")
        Dim recordcontinuemodifiche As Integer = 0
        ' Each data row either creates an article or updates the one with the same codice. A row
        ' whose first cell is empty, or becomes empty once spaces are removed, is only counted in
        ' recordcontinuemodifiche.
        For riga = 2 To qnt
            Progressbar1.Value = riga
            If IsNothing(oWorkSheet.Cells(riga, 1).value) Then
                recordcontinuemodifiche = recordcontinuemodifiche + 1
            Else
                ' All spaces are removed, not only the outer ones, so " AB 12 " is looked up as
                ' "AB12".
                Codice = oWorkSheet.Cells(riga, 1).value.ToString.Trim.Replace(" ", "")
                If Codice <> "" Then
                    rs.Open("select * from magazz where codice='" & Rp(Codice) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    ' An empty result means the codice is new. The id returned by RecordVuotoMysql
                    ' becomes the article id, and column 2 of the row is stored as its main
                    ' barcode.
                    If rs.BOF Then
                        idnuovoarticolo = RecordVuotoMysql("magazz", Conn, "id", 0)
                        Conn.Execute("insert into articolibarre (idarticolo, CodiceBarre, principale) values (" & idnuovoarticolo & ",'" & Rp(oWorkSheet.Cells(riga, 2).value) & "',true)")
                        Imported = Imported + 1
                    Else
                        Updated = Updated + 1
                        idnuovoarticolo = rs("id").Value
                        ' Before the update, the current prezzo1 and costo of an existing article
                        ' are saved when the sheet's PREZZO1 or COSTO differs from them. Exit For
                        ' stops at the first difference, so each article enters the three parallel
                        ' lists at most once.
                        For coloncol = 1 To Acolonne.Count
                            If Not IsNothing(Acolonne(coloncol - 1)) Then
                                If Acolonne(coloncol - 1) = "PREZZO1" Then
                                    If Not IsNothing(oWorkSheet.Cells(riga, coloncol).value) Then
                                        Dim prezzonew As Decimal = CdblX(oWorkSheet.Cells(riga, coloncol).value.ToString)
                                        If rs("prezzo1").Value <> prezzonew Then
                                            Ideleted.Add(rs("id").Value)
                                            Arimosso.Add(rs("prezzo1").Value)
                                            Aaggiunto.Add(rs("costo").Value)
                                            Exit For
                                        End If
                                    End If
                                End If
                                If Not IsNothing(Acolonne(coloncol - 1)) Then
                                    If Acolonne(coloncol - 1) = "COSTO" Then
                                        If Not IsNothing(oWorkSheet.Cells(riga, coloncol).value) Then
                                            Dim Costonew As Decimal = CdblX(oWorkSheet.Cells(riga, coloncol).value.ToString)
                                            If rs("costo").Value <> Costonew Then
                                                Ideleted.Add(rs("id").Value)
                                                Arimosso.Add(rs("prezzo1").Value)
                                                Aaggiunto.Add(rs("costo").Value)
                                                Exit For
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        Next
                    End If

                    ' The assignment list is built with a leading comma, as the appended
                    ' documentofile part shows, and Substring(1) drops that comma in the update.
                    Dim querycreazione As String = CreaQueryPerImportArticoli(oWorkSheet, riga, Acolonne)
                    ' The image is looked for under the raw column-1 value, not the space-stripped
                    ' Codice. A cell "AB 12" therefore looks for "AB 12.jpg" next to the workbook
                    ' and copies it into docum, overwriting any older copy.
                    If System.IO.File.Exists(System.IO.Path.GetDirectoryName(Nomefile) & "\" & oWorkSheet.Cells(riga, 1).value & ".jpg") Then
                        querycreazione = querycreazione & ",documentofile='" & Rp(oWorkSheet.Cells(riga, 1).value & ".jpg") & "'"
                        System.IO.File.Copy(System.IO.Path.GetDirectoryName(Nomefile) & "\" & oWorkSheet.Cells(riga, 1).value & ".jpg", My.Application.Info.DirectoryPath & "\docum\" & oWorkSheet.Cells(riga, 1).value & ".jpg", True)

                    End If

                    ' New articles are always filled in. Existing ones are updated only when the
                    ' Nonaggiornareanagraficadaimportarticoliexcel parameter is off, although
                    ' their prices were already compared above.
                    If rs.BOF Or Not Parametri("Nonaggiornareanagraficadaimportarticoliexcel").Value Then
                        Conn.Execute("update magazz set " & querycreazione.Substring(1) & " where id=" & idnuovoarticolo)
                    End If

                    ' Only the first TAGLIA column is used, because of the Exit For below.
                    For coloncol = 1 To Acolonne.Count
                        If Not IsNothing(Acolonne(coloncol - 1)) Then
                            If Acolonne(coloncol - 1) = "TAGLIA" Then
                                If Not IsNothing(oWorkSheet.Cells(riga, coloncol).value) Then
                                    ' The cell is split on commas without trimming, so "S,M,L"
                                    ' gives three sizes, while "S, M" stores " M" with its space.
                                    ' A size not yet linked to the article is added with riga one
                                    ' past the highest existing riga, or 1 if it has none.
                                    For Each Taglia As String In oWorkSheet.Cells(riga, coloncol).value.ToString.Split(",")

                                        rstaglie.Open("select * From magazztaglie where idarticolo=" & idnuovoarticolo & " and taglia='" & Rp(Taglia) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                        If rstaglie.BOF Then
                                            rsc.Open("select * From magazztaglie where idarticolo=" & idnuovoarticolo & " order by riga desc", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                            Dim riganuova As Integer = 1
                                            If Not rsc.BOF Then
                                                riganuova = rsc("riga").Value + 1
                                            End If
                                            rsc.Close()
                                            Conn.Execute("insert into magazztaglie (idarticolo,taglia,riga) values (" & idnuovoarticolo & ",'" & Rp(Taglia) & "'," & riganuova & ")")

                                        End If
                                        rstaglie.Close()
                                    Next
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    rs.Close()
                Else
                    recordcontinuemodifiche = recordcontinuemodifiche + 1
                End If
            End If
        Next


        Finally
            ' The cleanup also runs on the early Return and Exit Function paths. Marking the
            ' workbook as saved lets it close without a save prompt.
            If rstaglie.State <> 0 Then rstaglie.Close()
            If rsc.State <> 0 Then rsc.Close()
            If rs.State <> 0 Then rs.Close()
            If Not IsNothing(oWorkBook) Then oWorkBook.Saved = True
            app.Workbooks.Close()
            app.Quit()
        End Try
        MsgBox("N. " & Imported & " schede anagrafica articolo create" & vbCrLf & "N. " & Updated & " schede anagrafica articolo aggiornate", MsgBoxStyle.Information)
        ' The grid lists only articles whose price or cost differed. Each "prima" value comes from
        ' the lists filled before the update, and each "dopo" value is read back from magazz now.
        If Ideleted.Count > 0 Then
            Dim Frmvisualizza As New FrmElenco
            Frmvisualizza.Flag = "anagraficaarticolo"
            Frmvisualizza.griglia.Rows.Clear()
            Frmvisualizza.griglia.ColumnCount = 0
            Frmvisualizza.griglia.Columns.Add("id", "Id")
            Frmvisualizza.griglia.Columns.Add("Codice", "Codice")
            Frmvisualizza.griglia.Columns.Add("Descrizione", "Descrizione")
            Frmvisualizza.griglia.Columns.Add("Costo prima", "Costo prima")
            Frmvisualizza.griglia.Columns.Add("Costo dopo", "Costo dopo")
            Frmvisualizza.griglia.Columns.Add("Prezzo prima", "Prezzo prima")
            Frmvisualizza.griglia.Columns.Add("Prezzo dopo", "Prezzo dopo")
            Frmvisualizza.griglia.Columns("id").Visible = False

            ' Ideleted, Arimosso and Aaggiunto are parallel, so index j is the same article in all
            ' three. Arimosso holds the old prezzo1 and Aaggiunto the old costo.
            For j = 0 To Ideleted.Count - 1
                Frmvisualizza.griglia.Rows.Add()
                rs.Open("Select * from magazz where id=" & Ideleted(j), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Frmvisualizza.griglia.Item("id", j).Value = Ideleted(j)
                Frmvisualizza.griglia.Item("Codice", j).Value = rs("codice").Value
                Frmvisualizza.griglia.Item("Descrizione", j).Value = rs("descrizione").Value
                ' If the update was skipped by the parameter, the "dopo" columns show the same
                ' values as the "prima" ones.
                Frmvisualizza.griglia.Item("Costo prima", j).Value = Format(Aaggiunto(j), SFormato)
                Frmvisualizza.griglia.Item("Costo dopo", j).Value = Format(rs("costo").Value, SFormato)
                Frmvisualizza.griglia.Item("Prezzo prima", j).Value = Format(Arimosso(j), SFormato)
                Frmvisualizza.griglia.Item("Prezzo dopo", j).Value = Format(rs("prezzo1").Value, SFormato)

                rs.Close()
            Next

            Frmvisualizza.ShowDialog()
            Frmvisualizza.Dispose()

        End If
        Return True

    End Function


    ''' <summary>
    ''' The requested port is returned when the machine has it, otherwise the first name
    ''' GetPortNames returns, and "" when no port exists at all. Asking for "COM5" on a machine with
    ''' COM1 and COM3 returns "COM1".
    ''' </summary>
    Public Function PortaCommValida(myport As String) As String
        Dim MySerialPort As New SerialPort
        Dim serialPorts() As String = SerialPort.GetPortNames
        ' An empty string is what callers test for to mean that no serial port is usable.
        If serialPorts.Length = 0 Then
            Return ""
        End If
        Dim porttrue As Boolean = False
        For Each port In serialPorts
            If port = myport Then
                porttrue = True
            End If
        Next
        If Not porttrue Then
            myport = serialPorts(0)
        End If

        Return myport
    End Function


End Module
