' Builds a label file from the sale or purchase rows of the current cash register and
' sub-register, then sends it to the printer. Each row is matched to its article in magazz, and
' rows with no match produce no label. For each matched row, every line of the template is read
' and its placeholders are filled in. All the filled copies are joined, written to
' etic_PRTRPD41.txt and passed to lpt1 by a generated cmd script. The click handler waits for the
' script to end.
Imports System.IO
''' <summary>
''' Etichette CRAI degli articoli della lista aperta: il modello assets\PRTRPD41.txt ripetuto per
''' ogni riga con descrizione, barcode, prezzo in lettere e quantità, poi mandato alla stampante
''' su lpt1.
''' </summary>
Partial Public Class frmcraietichette
    Inherits System.Windows.Forms.Form

    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click
        ' Holds one copy of the template, indexes 0 to 100, so the template can have at most 101
        ' lines. The array is overwritten for each article.
        Dim righeADO(100) As String
        Dim quanterighe As Integer
        Dim rs As ADODB.Recordset
        Dim rsa As ADODB.Recordset
        Dim rsb As ADODB.Recordset
        Dim scrivi As String
        Dim PrezzoD As Decimal
        Dim AliquotaD As Decimal
        Dim ImpostaD As Decimal
        Dim NomeF As String

        rs = New ADODB.Recordset
        rsa = New ADODB.Recordset
        rsb = New ADODB.Recordset

        Dim taglia As String

        ' The template is checked before any query runs, so a missing file stops the print before
        ' any work is done.
        If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\PRTRPD41.txt") Then
            MsgBox("File parametri PRTRPD41 non trovato", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Purchase labels read rows with tipooperazione 2 and all other callers read
        ' tipooperazione 1. Both filter on the current Cassan and Sottocassan and keep the idpos
        ' order.
        If FlagProvenienza = "ACQUISTO" Then
            rs.Open("select * from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Else
            rs.Open("select * from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        End If
        scrivi = ""
        While Not rs.EOF = True
            rsa.Open("Select * from magazz where codice='" & Rp(rs.Fields("Codice").Value) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rsa.BOF = False Then
                PrezzoD = Arrot(CDbl(rs.Fields("Prezzo_unitario").Value * (1 - rs.Fields("sconto1").Value / 100) * (1 - rs.Fields("sconto2").Value / 100) * (1 - rs.Fields("sconto3").Value / 100) * (1 - rs.Fields("sconto4").Value / 100)), NDecP, 0)
                AliquotaD = CercaCodiceIva(rs.Fields("Aliquota").Value)
                ImpostaD = 0
                If CBool(Parametri.Fields("TrattAMENTOIvaADebITO").Value) = True Then
                    ImpostaD = Arrot(CDbl(PrezzoD * AliquotaD / 100), NDec, 0)
                Else
                    ImpostaD = 0
                End If
                Dim barcodegenerato As String
                barcodegenerato = ""
                taglia = ""
                Dim tagliagenerata As String
                ' With size management on, the barcode is built by the program: "10", then the
                ' article id padded by giust to 8 places with "0", then a two-character size code.
                ' The size code is "00" when the row has no size or magazztaglie has no entry for
                ' it. With a size found, it is the riga of that entry padded to 2 places.
                If CBool(Parametri.Fields("Gestionetaglia").Value) = True Then
                    barcodegenerato = "10"
                    barcodegenerato = barcodegenerato & giust(rsa.Fields("id").Value, "0", 8)
                    tagliagenerata = "00"
                    If rs.Fields("taglia").Value <> "" Then
                        rsb.Open("Select * from magazztaglie where idarticolo=" & rs.Fields("idarticolo").Value & " and taglia='" & Rp(rs.Fields("taglia").Value) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If rsb.BOF = False Then
                            tagliagenerata = giust(rsb.Fields("riga").Value, "0", 2)
                            taglia = rsb.Fields("taglia").Value
                        End If
                        rsb.Close()
                    End If
                    barcodegenerato = barcodegenerato & tagliagenerata
                Else
                    ' Without size management, the stored codicebarre is used without its last
                    ' character. An empty codicebarre gives an empty barcode.
                    If Len(rsa.Fields("codicebarre").Value) > 0 Then
                        barcodegenerato = Strings.Left(rsa.Fields("codicebarre").Value, Len(rsa.Fields("codicebarre").Value) - 1)
                    Else
                        barcodegenerato = ""
                    End If
                End If
                ' File number 1 reopens the template for every article, so each label starts from
                ' the untouched text.
                FileOpen(1, My.Application.Info.DirectoryPath & "\assets\PRTRPD41.txt", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                ' Starts at -1 so that the first line read goes to index 0.
                quanterighe = -1
                While EOF(1) = False
                    Dim itemp As String
                    Dim stringa As String
                    Dim ls As Integer
                    Dim cx As Integer
                    itemp = LineInput(1)
                    quanterighe = quanterighe + 1
                    righeADO(quanterighe) = itemp
                    righeADO(quanterighe) = Replace(righeADO(quanterighe), "<<descrizione>>", rs.Fields("Descrizione").Value, 1, -1, CompareMethod.Binary)

                    righeADO(quanterighe) = Replace(righeADO(quanterighe), "<<barcode>>", barcodegenerato, 1, -1, CompareMethod.Binary)
                    ' Dots and commas are removed from the formatted list price. For example,
                    ' "12,50" becomes "1250".
                    stringa = Replace(Replace(Format(rsa.Fields("PrezzoListino").Value, sformato), ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary)
                    ' When a letter code is set, each digit d becomes character d+1 of
                    ' codiceprezzolettera, so 0 maps to its first character. With a code
                    ' "ABCDEFGHIJ", "1250" becomes "BCFA".
                    If (Parametri.Fields("codiceprezzolettera").Value <> "") Then
                        ls = Len(stringa)
                        For cx = 1 To ls
                            If IsNumeric(Mid$(stringa, cx, 1)) Then
                                Mid$(stringa, cx, 1) = Mid$(Parametri.Fields("codiceprezzolettera").Value, Mid$(stringa, cx, 1) + 1, 1)
                            End If
                        Next
                    End If
                    ' The size name follows the price after a space; when no size was found it
                    ' stays empty.
                    righeADO(quanterighe) = Replace(righeADO(quanterighe), "<<prezzo>>", stringa & " " & taglia, 1, -1, CompareMethod.Binary)

                    righeADO(quanterighe) = Replace(righeADO(quanterighe), "<<quantità>>", rs.Fields("quantità").Value, 1, -1, CompareMethod.Binary)

                End While
                FileClose(1)
                ' Only the lines actually read, 0 to quanterighe, are added, each ending in CRLF,
                ' after the labels already collected.
                For vx As Integer = 0 To quanterighe
                    scrivi = scrivi & righeADO(vx) & vbCrLf
                Next
            End If
            rsa.Close()
            rs.MoveNext()
        End While
        Me.Cursor = Cursors.Default
        File.WriteAllText(My.Application.Info.DirectoryPath & "\assets\etic_PRTRPD41.txt", scrivi)
        NomeF = ""
        NomeF = NomeF & "Echo Attendere..." & vbCrLf
        ' The cmd script copies the label file to the parallel port with type and a redirect.
        NomeF = NomeF & "type " & My.Application.Info.DirectoryPath & "\assets\etic_PRTRPD41.txt > lpt1:" & vbCrLf
        File.WriteAllText(My.Application.Info.DirectoryPath & "\assets\etic_PRTRPD41.cmd", NomeF)
        Dim myProcess As New System.Diagnostics.ProcessStartInfo()
        myProcess.FileName = My.Application.Info.DirectoryPath & "\assets\etic_PRTRPD41.cmd"
        myProcess.RedirectStandardError = False
        myProcess.RedirectStandardOutput = False
        myProcess.UseShellExecute = False
        myProcess.CreateNoWindow = True
        myProcess.ErrorDialog = True
        Dim myProcessStart As System.Diagnostics.Process
        myProcessStart = New System.Diagnostics.Process()
        myProcessStart.StartInfo = myProcess
        myProcessStart.Start()
        ' Waiting for the script to exit means the completion message only appears after the file
        ' has been sent to lpt1.
        myProcessStart.WaitForExit()
        myProcessStart.Close()
        MsgBox("Stampa completata", MsgBoxStyle.Information)

    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

End Class
