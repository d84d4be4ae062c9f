' Imports customers from an Excel workbook into the clienti table. The user picks a file, Excel
' opens it hidden through Interop, and the first worksheet's header row is checked. The rows are
' then counted and the user confirms. After that, non-supplier rows are deleted and each sheet row
' is written to an existing or newly created record through a parameterised update.
' AggiungiParametroTesto binds the text values positionally, so its calls must follow the order of
' the ? placeholders. Excel is closed and the cursor reset in every exit path.
Imports MadMilkman.Ini
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Win32
Imports Newtonsoft.Json

Partial Public Class FrmInventario
    Inherits System.Windows.Forms.Form

    Private Sub ImportClientiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportClientiToolStripMenuItem.Click
        Dim xlobj As Excel.Application
        Dim xlw As Excel.Workbook
        Dim xls As Excel.Worksheet
        Dim recSet As New ADODB.Recordset
        Dim recFamiglia As New ADODB.Recordset

        Dim f As String
        Dim nf As String

        OpenFileDialog1.Filter = "File Excel|*.xlsx;*.xls"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        f = OpenFileDialog1.FileName
        nf = OpenFileDialog1.SafeFileName
        ' Cancelling the dialog leaves FileName empty, so File.Exists fails and nothing is opened.
        If Not System.IO.File.Exists(f) Then
            Exit Sub
        End If

        ' From here on every exit must close the workbooks and quit Excel, which is why each early
        ' Exit Sub below repeats those calls.
        xlobj = New Excel.Application
        xlw = xlobj.Workbooks.Open(f)
        xlobj.Visible = False
        xlw.Activate()
        xls = xlw.Worksheets(1)
        xls.Activate()
        ' Rows are read from the first worksheet, activated above.
        xls = xlobj.ActiveSheet


        Dim codice As String = ""
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim xnumeroriga As Integer = 0
        Me.Cursor = Cursors.WaitCursor

        Dim campoexcel As New List(Of String)
        '#VERIFICO INTESTAZIONI FILE
        For jj = 1 To 50
            If Not IsNothing(xls.Cells(1, jj).value) Then
                If xls.Cells(1, jj).value <> "" Then
                    campoexcel.Add(xls.Cells(1, jj).value.ToString.ToUpper)

                Else
                    campoexcel.Add("")
                End If
            Else
                campoexcel.Add("")
            End If
        Next

        ' Only CODICE and RAGIONE are tied to columns A and B; the other headers are found by name
        ' in any column, and the upper-casing makes "Codice" match too.
        If campoexcel(0) <> "CODICE" Or campoexcel(1) <> "RAGIONE" Then
            MsgBox("Attenzione, formato file Excel non valido. (Codice, Codicebarre, Descrizione,...)", MsgBoxStyle.Exclamation)
            xlobj.Workbooks.Close()
            xlobj.Quit()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Counting starts on the header row and stops at the first empty cell in column A. With a
        ' header and data in rows 2 to 4, the loop ends at 5 and the prompt shows 5 - 2 = 3.
        xnumeroriga = 1
        Do Until IsNothing(xls.Cells(xnumeroriga, 1).value) = True OrElse xls.Cells(xnumeroriga, 1).value.ToString = ""
            xnumeroriga = xnumeroriga + 1
        Loop
        If MsgBox("Numero righe da importare " & (xnumeroriga - 2) & vbCrLf & "Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            xlobj.Workbooks.Close()
            xlobj.Quit()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Try
        ' Every customer is deleted before the first row is written; suppliers (tipo F) stay. Answering
        ' No above is the last point where the table is untouched.
        Conn.Execute("delete from clienti where tipo<>'F'")
        ' The second loop increments before reading, so row 1 is skipped. Its last pass reads the
        ' first empty row (5 in the example above), which gives an empty code and is ignored. The
        ' value therefore peaks at 5, under the maximum of 6.
        ProgressBar1.Maximum = xnumeroriga + 1
        ProgressBar1.Value = 0
        xnumeroriga = 1
        Do Until IsNothing(xls.Cells(xnumeroriga, 1).value) = True OrElse xls.Cells(xnumeroriga, 1).value.ToString = ""
            xnumeroriga = xnumeroriga + 1
            ProgressBar1.Value = xnumeroriga
            Dim xcodice As String = ""
            Dim xragione As String = ""
            Dim xindirizzo As String = ""
            Dim xcap As String = ""
            Dim xcitta As String = ""
            Dim xprovincia As String = ""
            Dim xemail As String = ""
            Dim xtelefono As String = ""
            Dim xpartitaiva As String = ""
            Dim xcodicefiscale As String = ""
            ' Each column is matched against every known header. If a header appears twice, the
            ' later column's value wins because the assignment is repeated.
            For jj = 1 To campoexcel.Count
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "CODICE" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        ' Asterisks are removed before CdblX sees the code.
                        xcodice = CdblX(xls.Cells(xnumeroriga, jj).value.ToString.Replace("*", ""))
                    End If
                End If
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "RAGIONE" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        xragione = xls.Cells(xnumeroriga, jj).value
                    End If
                End If
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "INDIRIZZO" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        xindirizzo = xls.Cells(xnumeroriga, jj).value
                    End If
                End If
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "CAP" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        xcap = xls.Cells(xnumeroriga, jj).value
                    End If
                End If
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "CITTA" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        xcitta = xls.Cells(xnumeroriga, jj).value
                    End If
                End If
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "PROVINCIA" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        xprovincia = xls.Cells(xnumeroriga, jj).value
                    End If
                End If
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "PARTITAIVA" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        xpartitaiva = xls.Cells(xnumeroriga, jj).value
                    End If
                End If
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "CODICEFISCALE" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        xcodicefiscale = xls.Cells(xnumeroriga, jj).value
                    End If
                End If
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "MAIL" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        xemail = xls.Cells(xnumeroriga, jj).value
                    End If
                End If
                If IsNothing(campoexcel(jj - 1)) = False AndAlso campoexcel(jj - 1) = "TELEFONO" Then
                    If IsNothing(xls.Cells(xnumeroriga, jj).value) = False Then
                        xtelefono = xls.Cells(xnumeroriga, jj).value
                    End If
                End If
            Next
            ' Rows without a code are not written at all.
            If xcodice <> "" Then
                Dim XId As Long = 0
                ' After the delete, this can only find a supplier with the same code or a row
                ' written earlier in this import. A code repeated in the sheet therefore overwrites
                ' that row instead of adding another.
                recSet.Open("Select * from   CLIENTI WHERE codice=" & RValuta(xcodice) & " limit 1", Conn, ADODB.CursorTypeEnum.adOpenDynamic)
                ' BOF is False only when the query returned a row, whose id is then reused.
                If recSet.BOF = False Then
                    XId = recSet.Fields("id").Value
                End If
                recSet.Close()
                If XId = 0 Then
                    ' With no match, the id returned by RecordVuotoMysql becomes the target of the
                    ' update below, which fills in all fields.
                    XId = RecordVuotoMysql("clienti", Conn)
                End If
                Dim qry As String = ""
                Dim cmdUpdate As New ADODB.Command
                cmdUpdate.ActiveConnection = Conn
                ' The code is inlined through RValuta, while the other nine fields are bound as
                ' parameters. Each ? is matched by position, so the fragment order and the
                ' AggiungiParametroTesto order must stay identical.
                qry = qry & ",codice=" & RValuta(xcodice)
                qry = qry & ",ragione=?"
                AggiungiParametroTesto(cmdUpdate, xragione)
                qry = qry & ",indirizzo=?"
                AggiungiParametroTesto(cmdUpdate, xindirizzo)
                qry = qry & ",cap=?"
                AggiungiParametroTesto(cmdUpdate, xcap)
                qry = qry & ",citta=?"
                AggiungiParametroTesto(cmdUpdate, xcitta)
                qry = qry & ",provincia=?"
                AggiungiParametroTesto(cmdUpdate, xprovincia)
                qry = qry & ",partitaiva=?"
                AggiungiParametroTesto(cmdUpdate, xpartitaiva)
                qry = qry & ",codicefiscale=?"
                AggiungiParametroTesto(cmdUpdate, xcodicefiscale)
                qry = qry & ",telefono=?"
                AggiungiParametroTesto(cmdUpdate, xtelefono)
                qry = qry & ",Indirizzoemail=?"
                AggiungiParametroTesto(cmdUpdate, xemail)
                ' Every fragment starts with a comma; Substring(1) removes the first one so the
                ' SET list is valid.
                cmdUpdate.CommandText = "Update clienti set " & qry.Substring(1) & " where id=" & XId
                cmdUpdate.Execute()

            End If

        Loop

        ' Marking the workbook as saved lets the Close below run without a save prompt. This line
        ' is reached only when the loop completes.
        xlw.Saved = True

        Finally
        ' Runs on success and on any exception from the delete or the updates. The completion
        ' message after End Try appears only when no exception occurred.
        xlobj.Workbooks.Close()
        xlobj.Quit()
        Me.Cursor = Cursors.Default
        End Try
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Appends one input text parameter to cmd for the next ? placeholder. Nothing is turned into
    ''' "", and the declared size is the string length but never below 1, so an empty value still
    ''' gets size 1.
    ''' </summary>
    Private Shared Sub AggiungiParametroTesto(cmd As ADODB.Command, valore As String)
        If valore Is Nothing Then valore = ""
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, valore.Length), valore))
    End Sub


End Class
