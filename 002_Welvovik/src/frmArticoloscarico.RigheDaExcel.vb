' Imports sale rows from an Excel workbook into the vendite table. The handler shows the expected
' header layout and lets the user pick a file. It then reads the first worksheet from row 2 down,
' looks each code up in magazz, and fills the vendite row returned by RecordVuotoMysql with the
' code, the quantity and, when the code is found, the article's data. Finally it closes Excel and
' refreshes the sales grid.
Imports System.Data.Entity
Imports Generic = System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem32_Click(sender As Object, e As EventArgs)

        Dim x As New ADODB.Recordset
        Dim Campi() As String = New String() {"Codice", "Quantita", "Sconto1", "Sconto2", "Provvigione"}
        Dim m As String = "Struttura file Excel: Prima riga con intestazione colonne: " & vbNewLine
        For Each Cp As String In Campi
            m = m & Cp & " "
        Next
        MsgBox(m, MsgBoxStyle.Information)
        OpenFileDialog1.Filter = "File Excel|*.xlsx;*.xls"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim Filepath As String = OpenFileDialog1.FileName
        Dim Fileonly As String = OpenFileDialog1.SafeFileName
        ' Cancelling the dialog leaves FileName empty, so the check fails and the method returns
        ' before Excel is started.
        If Not System.IO.File.Exists(Filepath) Then Exit Sub
        Dim appExcel As Excel.Application = New Excel.Application
        Try
        Dim wb As Excel.Workbook = appExcel.Workbooks.Open(Filepath)
        appExcel.Visible = False
        wb.Activate()
        Dim act As Excel.Worksheet
        act = wb.Worksheets.Item(1)
        act.Activate()

        Dim vl As String = ""
        Dim w As Integer = 0
        Dim i As Integer = 0
        Dim r As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        ProgressBar1.Maximum = w + 1
        ProgressBar1.Value = 0
        ' w is incremented before each read, so reading starts at row 2 and skips the header row.
        w = 1
        Dim lastid As Long = 0
        While Not IsNothing(vl)
            w = w + 1
            ' An empty cell in column A ends the import. A cell holding only spaces trims to ""
            ' and is skipped without ending the loop.
            If IsNothing(act.Cells(w, 1).value) Then
                Exit While
            End If
            vl = act.Cells(w, 1).value.ToString().Trim()

            If vl <> "" Then


                x.Open("select * from magazz where codice='" & Rp(vl) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' The idpos returned here is the row that the UPDATE below fills.
                lastid = RecordVuotoMysql("vendite", Conn, "idpos", 0)
                i = i + 1
                Dim q As String = ""
                ' Every assignment is prefixed with a comma, and Substring(1) in the UPDATE drops
                ' the first one.
                q = q & "," & "tipooperazione=" & TipoOperazioneV_A
                q = q & "," & "cassan=" & Cassan
                ' When TipoOperazioneV_A is 1, Sottocassan and prezzo1 are used; otherwise
                ' SottocassaCn and costo.
                If TipoOperazioneV_A = 1 Then
                    q = q & "," & "sottocassan=" & Sottocassan
                Else
                    q = q & "," & "sottocassan=" & SottocassaCn
                End If


                q = q & "," & "codice='" & Rp(act.Cells(w, 1).value.ToString()) & "'"
                ' The invariant culture writes a decimal point, so 2,5 shown in an Italian locale
                ' is sent as 2.5.
                q = q & "," & "quantità=" & CDbl(act.Cells(w, 2).value).ToString(CultureInfo.InvariantCulture)
                ' On an empty recordset BOF is true, so a code missing from magazz gets only the
                ' cash, code and quantity fields.
                If Not x.BOF Then
                    q = q & "," & "idarticolo=" & x.Fields("id").Value
                    q = q & "," & "descrizione='" & Rp(x.Fields("descrizione").Value) & "'"
                    q = q & "," & "um='" & Rp(x.Fields("um1").Value & "") & "'"
                    q = q & "," & "aliquota='" & Rp(x.Fields("codiceiva").Value & "") & "'"
                    If TipoOperazioneV_A = 1 Then
                        q = q & "," & "prezzo_unitario=" & RValuta(x.Fields("prezzo1").Value)
                    Else
                        q = q & "," & "prezzo_unitario=" & RValuta(x.Fields("costo").Value)
                    End If
                End If

                Conn.Execute("update vendite set " & q.Substring(1) & " where idpos=" & lastid)
                x.Close()
            End If
        End While

        Finally
            ' This runs even after an error, so an open recordset is closed and Excel is quit.
            If x.State = ADODB.ObjectStateEnum.adStateOpen Then x.Close()
            appExcel.Workbooks.Close()
            appExcel.Quit()
            Me.Cursor = Cursors.Default
        End Try

        ' These lines run only when no exception escaped the Try.
        RiempiGrigliaVendite()
        MsgBox("Operazione completata", MsgBoxStyle.Information)

    End Sub

End Class
