' Holds three menu handlers of the sales form that work on the current session's rows in the
' vendite table: importing rows from an Excel sheet, repricing rows with the active customer's
' last price, and passing rows to a to-order list. All three pick the session rows through the
' shared Conn connection and the Cassan, Sottocassan or SottocassaCn and TipoOperazioneV_A values.
' The first two handlers finish by calling RiempiGrigliaVendite, so the grid shows what was
' written.
Imports ADODB
Imports System.ComponentModel
Imports System.IO

Imports Elreren

Imports Microsoft.Office.Interop

Imports System.Net.Mail

Imports Newtonsoft.Json
Imports System.Net.Http
Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the first sheet of a chosen workbook. Row 1 holds headers that name fields, and each
    ''' later row becomes one vendite line. The method shows the header names that match magazz
    ''' fields and asks for confirmation. It then calls CreaAnagraficaDaFileExcel, reads every data
    ''' row, completes missing values from the magazz article with the same codice, and writes the
    ''' row.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click_2(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem29.Click
        Dim ARR As Excel.Application
        Dim WB As Excel.Workbook
        Dim WS As Excel.Worksheet
        Dim RS As Recordset = New Recordset, rs1 As Recordset = New Recordset
        OpenFileDialog1.Filter = "File Excel|*.xlsx;*.xls"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim StrFileName As String = OpenFileDialog1.FileName
        Dim StrShortFileName As String = OpenFileDialog1.SafeFileName
        ' Cancelling the dialog leaves FileName empty, so File.Exists is false and the method
        ' returns before Excel is started.
        If File.Exists(StrFileName) = False Then Return
        Dim coltogliere As New List(Of String)
        Dim colaggiungere As New List(Of String)
        ARR = New Excel.Application
        WB = ARR.Workbooks.Open(StrFileName)
        ARR.Visible = False
        WB.Activate()
        WS = WB.Worksheets(1)
        WS.Activate()
        WS = ARR.ActiveSheet
        ' The limit 1 query is only used to get the field list of magazz for the header check
        ' below.
        RS.Open("Select * from magazz limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim Stringa As String = ""
        Dim flagcreato As Boolean
        Dim T As String


        Dim Colx As Integer
        Dim Coly As Integer
        Dim t1 As Integer
        Dim t2 As Integer

        ' coltogliere gets exactly one entry per used column, so entry t-1 matches column t; a
        ' blank header adds "" to keep that alignment. Example: headers CODICE, blank, QUANTITA
        ' give ["CODICE","","QUANTITA"].
        Dim NumeroColonne As Integer = WS.UsedRange.Columns.Count
        For Coly = 1 To NumeroColonne
            If Not IsNothing(WS.Cells(1, Coly).value) AndAlso WS.Cells(1, Coly).value <> "" Then
                coltogliere.Add((WS.Cells(1, Coly).value).ToString.ToUpper)
                ' colaggiungere only feeds the confirmation message; the row loop matches headers
                ' through coltogliere, whether or not they exist in magazz.
                If mylibreria.EsisteCampo(RS.Fields, (WS.Cells(1, Coly).value).ToString.ToUpper) = True Then colaggiungere.Add((WS.Cells(1, Coly).value).ToString.ToUpper)
            Else
                coltogliere.Add("")
            End If
        Next
        RS.Close()
        Stringa = "Colonne valide: "
        For t2 = 0 To colaggiungere.Count - 1
            Stringa = Stringa & " " & colaggiungere.Item(t2)
        Next
        Stringa = Stringa & ".Continuare?"
        ' Answering No closes the workbook and quits Excel before returning, so no hidden Excel
        ' instance stays open.
        If MsgBox(Stringa, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
            WB.Close()
            ARR.Quit()
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Runs on the whole file before the row loop and shares ProgressBar1, whose Maximum and
        ' Value are reset just after.
        flagcreato = CreaAnagraficaDaFileExcel(StrFileName, ProgressBar1)

        T = ""
        Colx = 0
        Coly = 0
        t1 = 0
        Me.Cursor = Cursors.WaitCursor
        Dim righe As Integer = 0
        righe = WS.UsedRange.Rows.Count
        ' Maximum is righe + 1 so that Value = Colx never exceeds it; with 10 used rows, Value
        ' goes from 2 to 10 under a Maximum of 11.
        ProgressBar1.Maximum = righe + 1
        ProgressBar1.Value = 0
        ' Row 1 is the header row, so data starts at row 2.
        For Colx = 2 To righe
            ProgressBar1.Value = Colx

            ' Only column A decides whether a row is read, whatever header that column has.
            If Not IsNothing(WS.Cells(Colx, 1).value) Then
                Dim idarticolo As Long = 0
                Dim Codice As String = ""
                Dim Taglia As String = ""
                Dim Colore As String = ""
                Dim Descrizione As String = ""
                Dim Um As String = ""
                Dim quantita As Single = 0
                Dim sconto1 As Decimal = 0
                Dim sconto2 As Decimal = 0
                Dim sconto3 As Decimal = 0
                Dim sconto4 As Decimal = 0
                Dim provvigione As Decimal = 0
                Dim prezzogriglia As Decimal = 0
                Dim UnitaRif As String = ""
                Dim aliquota As Integer = 0
                Dim ci As Integer = coltogliere.Count
                ' Each cell is assigned by its uppercased header name, so column order in the
                ' sheet does not matter. If a header appears twice, the later column wins. Spaces
                ' are removed from CODICE. CODICEIVA is rounded by CInt, which rounds halves to
                ' even: 22.5 gives 22.
                For t1 = 1 To ci
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "CODICE" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then Codice = (WS.Cells(Colx, t1).value).ToString.Replace(" ", "")
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "DESCRIZIONE" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then Descrizione = WS.Cells(Colx, t1).value
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "UM1" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then Um = WS.Cells(Colx, t1).value
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "QUANTITA" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then quantita = mylibreria.CdblX(WS.Cells(Colx, t1).value)
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "PREZZOGRIGLIA" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then prezzogriglia = mylibreria.CdblX(WS.Cells(Colx, t1).value)
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "SCONTO1" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then sconto1 = mylibreria.CdblX(WS.Cells(Colx, t1).value)
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "SCONTO2" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then sconto2 = mylibreria.CdblX(WS.Cells(Colx, t1).value)
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "SCONTO3" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then sconto3 = mylibreria.CdblX(WS.Cells(Colx, t1).value)
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "SCONTO4" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then sconto4 = mylibreria.CdblX(WS.Cells(Colx, t1).value)
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "CODICEIVA" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then aliquota = CInt(mylibreria.CdblX(WS.Cells(Colx, t1).value))
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "PROVVIGIONE" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then provvigione = mylibreria.CdblX(WS.Cells(Colx, t1).value)
                    End If
                    If Not IsNothing(coltogliere.Item(t1 - 1)) Then
                        If coltogliere.Item(t1 - 1) = "TAGLIA" Then If Not IsNothing(WS.Cells(Colx, t1).value) Then Taglia = WS.Cells(Colx, t1).value
                    End If
                Next
                ' A row with no codice is skipped after its cells have been read, and nothing is
                ' written for it.
                If Codice = "" Then Continue For
                RS.Open("Select * from magazz where codice='" & Rp(Codice) & "' limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                ' When the article exists, its id is kept, and values whose header is absent from
                ' the sheet come from magazz. The price comes from prezzo1 for operation type 1
                ' and from costo otherwise. A header that is present with an empty cell keeps the
                ' default "" or 0. When no article matches, idarticolo stays 0 and only the sheet
                ' values are used.
                If Not RS.BOF Then
                    idarticolo = RS.Fields("id").Value
                    If Not coltogliere.Contains("DESCRIZIONE") Then Descrizione = RS.Fields("descrizione").Value
                    If Not coltogliere.Contains("UM1") Then Um = RS.Fields("um1").Value
                    If Not coltogliere.Contains("CODICEIVA") Then aliquota = RS.Fields("codiceiva").Value
                    If Not coltogliere.Contains("PREZZOGRIGLIA") Then
                        If TipoOperazioneV_A = 1 Then
                            prezzogriglia = RS.Fields("prezzo1").Value
                        Else
                            prezzogriglia = RS.Fields("costo").Value
                        End If
                    End If
                End If
                RS.Close()
                ' Every pair starts with a comma, and Substring(1) drops the first one when the
                ' update is built.
                Dim Str1 As String = ""
                Str1 = ""
                Str1 = Str1 & ",idarticolo=" & idarticolo
                Str1 = Str1 & ",codice='" & Rp(Codice) & "'"
                Str1 = Str1 & ",descrizione='" & Rp(Descrizione) & "'"
                Str1 = Str1 & ",um='" & Rp(Um) & "'"
                Str1 = Str1 & ",quantità=" & RValuta(quantita)
                Str1 = Str1 & ",prezzo_unitario=" & RValuta(prezzogriglia)
                Str1 = Str1 & ",aliquota=" & RValuta(aliquota)
                Str1 = Str1 & ",sconto1=" & RValuta(sconto1)
                Str1 = Str1 & ",sconto2=" & RValuta(sconto2)
                Str1 = Str1 & ",sconto3=" & RValuta(sconto3)
                Str1 = Str1 & ",sconto4=" & RValuta(sconto4)
                Str1 = Str1 & ",provvigione=" & RValuta(provvigione)
                Str1 = Str1 & ",tipooperazione=" & TipoOperazioneV_A
                Str1 = Str1 & ",cassan=" & Cassan
                ' The sub-till depends on the operation type: Sottocassan for type 1, SottocassaCn
                ' otherwise. The repricing query below uses the same rule.
                Str1 = Str1 & ",sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)

                ' The Long returned by RecordVuotoMysql is used as the idpos of the vendite row
                ' that the following update fills.
                Dim nriga As Long = RecordVuotoMysql("vendite", Conn, "idpos", 0)
                Conn.Execute("Update vendite set " & Str1.Substring(1) & " where idpos=" & nriga)
                If Taglia <> "" Then
                End If

            End If
        Next
        ' Marking the workbook as saved lets it close without a save prompt from the hidden Excel
        ' instance.
        WB.Saved = True
        ARR.Workbooks.Close()
        ARR.Quit()
        RiempiGrigliaVendite()
        Me.Cursor = Cursors.Default
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub
    Private Sub ContextMenuStrip1_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub
    ''' <summary>
    ''' For each session row, looks up the active customer's most recent storico movement for that
    ''' article, joined to a causal of type 'S', and writes its prezzou as the row's unit price.
    ''' prezzod starts from the row's own price, so a row with no history is written back unchanged.
    ''' </summary>
    Private Sub UltimoPrezzoApplicatoAlClienteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UltimoPrezzoApplicatoAlClienteToolStripMenuItem.Click
        Dim rs As Recordset = New Recordset, Rsc As Recordset = New Recordset, rsy As Recordset = New Recordset
        ' A customer code that parses to 0 stops the method. A code that is not in clienti also
        ' stops it, before any row is touched.
        If CdblX(clienteattivo.Text) = 0 Then Return
        Rsc.Open("Select * from clienti where codice=" & CdblX(clienteattivo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim clientetrovato As Boolean = Not Rsc.BOF
        Rsc.Close()
        If Not clientetrovato Then Return
        rs.Open("select * from vendite where  tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & " order by vendite.idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim prezzod As Decimal = rs.Fields("prezzo_unitario").Value
            Dim Stringa As String = "SELECT Storico.*, clienti.ragione  from (storico"
            Stringa = Stringa & " left join clienti on storico.codclifor = clienti.codice) "
            ' CAST compares tipomov numerically with causalimovimenti.id.
            Stringa = Stringa & " left join causalimovimenti on CAST(storico.tipomov AS UNSIGNED)=causalimovimenti.id "
            Stringa = Stringa & "  where causalimovimenti.tipomovimento='S'"
            ' The bare TIPOVENDITA term acts as a boolean in MySQL, so only movements where it is
            ' non-zero and not null qualify.
            Stringa = Stringa & " and TIPOVENDITA "
            Stringa = Stringa & " and storico.codclifor= " & CdblX(clienteattivo.Text)
            Stringa = Stringa & " and storico.idarticolo= " & rs.Fields("idarticolo").Value
            ' Sorting by date, then IDNUM descending, with limit 1 picks the latest movement; on
            ' equal dates the highest IDNUM wins.
            Stringa = Stringa & " order by storico.data desc,storico.IDNUM DESC limit 1"
            rsy.Open(Stringa, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rsy.BOF = False Then prezzod = Nulloto0(rsy.Fields("prezzou").Value)
            rsy.Close()
            Conn.Execute("update vendite set Prezzo_unitario=" & RValuta(prezzod) & "  where idpos=" & rs.Fields("idpos").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        ' Runs only when FlagDaModificaArticoliDocumento is set, after every price has been
        ' written and before the grid refresh.
        If FlagDaModificaArticoliDocumento = True Then AllineaFatturearticolidamodifica()
        RiempiGrigliaVendite()
        MsgBox("Fatto", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' After confirmation, passes the article id and quantity of each session sales row to
    ''' InserisciinDaOrdinare. One message per row shows its returned text, with an information icon
    ''' when Item1 is true and a critical icon otherwise. A failed row does not stop the loop, and
    ''' no vendite row is changed here.
    ''' </summary>
    Private Sub ToolStripMenuItem32_Click_2(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem32.Click

        If MsgBox("Confermi l'operazione di inserimento della lista in ordine suddiviso per fornitore?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim RS As Recordset = New Recordset
            ' The operation type is fixed to 1 here, so Sottocassan is used directly, in line with
            ' the sub-till rule applied elsewhere.
            RS.Open("select * from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Do Until RS.EOF
                Dim r As Tuple(Of Boolean, String) = InserisciinDaOrdinare(RS.Fields("idarticolo").Value, RS.Fields("quantità").Value)
                MsgBox(r.Item2, If(r.Item1, MsgBoxStyle.Information, MsgBoxStyle.Critical))
                RS.MoveNext()
            Loop
            RS.Close()
            MsgBox("Aggiornamento completato", MsgBoxStyle.Information)
        End If

    End Sub
End Class
