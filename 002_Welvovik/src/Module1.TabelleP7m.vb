' Shared helpers for the forms: an installment schedule built from a payment-terms row into a
' grid, VAT-rate lookups, resolving a customer code typed into a control, getting invoice XML out
' of a signed .p7m file, a plain HTTP send, and pick-list dialogs filled from database tables. The
' table queries go through the shared ADO connection Conn. Every picker and the customer search
' store the calling control in ActControl before opening a dialog. The pickers all follow one
' order: open a recordset, fill FrmListaGen.Lista, show the dialog only if a row was added, then
' close the recordset and dispose the form.
Imports Welvovik.Welvovik0
Imports OrdercardLibrary.OrderCard
Imports System.Xml
Imports System.Drawing.Printing
Imports Welvovik.Welvovik0.sxml006
Imports System.Data.OleDb
Imports FatturaElettronica
Imports FatturaElettronica.FatturaOrdinaria
Imports System.IO
Imports System.Net
Imports System.Text

Partial Module Module1

    ''' <summary>
    ''' Set to the calling control by IdClienteModifica and by every Tabella* picker before its
    ''' dialog opens; each call overwrites the previous value.
    ''' </summary>
    Public ActControl As Control
    ''' <summary>
    ''' In this file it is only set, to "clienti", by IdClienteModifica when the search form is
    ''' opened.
    ''' </summary>
    Public ActTabella As String


    ''' <summary>
    ''' Rebuilds the grid as one row per installment of payment code codpag, splitting importo and
    ''' dating each installment from Data. It uses the Pagamento fields Nrate, Scadenzagg,
    ''' decorrenza, frequenza and TipoScadenza1. The grid's columns and rows are replaced on every
    ''' call.
    ''' </summary>
    Public Sub CalcoloScadenze(Data As String, importo As Decimal, codpag As Integer, ByRef griglia As DataGridView)
        Dim rsp As New ADODB.Recordset
        griglia.Columns.Clear()
        griglia.Columns.Add("NRata", "N. rata")
        griglia.Columns.Add("Scadenza", "Scadenza")
        griglia.Columns.Add("Importo", "Importo")
        rsp.Open("select * from Pagamento  where codice=" & codpag, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim rata
        griglia.Rows.Clear()


        ' BOF right after Open means no Pagamento row has this code, so the grid keeps its three
        ' new columns and no rows. Text that is not a date falls back to today.
        If rsp.BOF Then rsp.Close() : Exit Sub
        If Not IsDate(Data) Then Data = Today.ToShortDateString()

        Dim ndata As Date
        ' Both branches give the same calendar date as Data. TipoScadenza1 = 1 only takes effect
        ' later, when each due date is moved to the end of its month.
        If rsp.Fields("TipoScadenza1").Value = 1 Then
            ndata = DateSerial(CDate(Data).Year, CDate(Data).Month, CDate(Data).Day)
        Else
            ndata = Data
        End If
        ' Nrate is read again on every pass. With Nrate = 0 no rows are added.
        For rata = 1 To rsp.Fields("Nrate").Value
            Dim orig As Decimal
            orig = importo
            griglia.Rows.Add()
            ' Each installment except the last gets importo / Nrate rounded by Arrot to 0.01. The
            ' last takes what remains, so the column adds up to importo. For example, 100 in 3
            ' installments: if Arrot gives 33.33, the last is 100 − 66.66 = 33.34.
            If rata < rsp.Fields("Nrate").Value Then griglia("Importo", rata - 1).Value = mylibreria.Arrot(CDbl(orig / rsp.Fields("Nrate").Value), 0.01, 0) Else griglia("Importo", rata - 1).Value = orig - (mylibreria.Arrot(CDbl(orig / rsp.Fields("Nrate").Value), 0.01, 0) * (rsp.Fields("Nrate").Value - 1))
            Dim DEsc, DDec, DScad As Date
            Dim nesc As DateInterval = DateInterval.Day
            Dim ndec As DateInterval = DateInterval.Day
            Dim nscad As DateInterval = DateInterval.Day

            Dim Nscadgio As Integer = rsp.Fields("Scadenzagg").Value
            Dim nDecorrenza As Integer = rsp.Fields("decorrenza").Value
            Dim nFrequenza As Integer = rsp.Fields("frequenza").Value
            ' Day counts that divide by 30 become whole months, so 60 means 2 months and lands on
            ' the same day of the month. 45 stays 45 days. A value of 0 becomes 0 months and
            ' changes nothing.
            If rsp.Fields("Scadenzagg").Value Mod 30 = 0 Then
                nesc = DateInterval.Month
                Nscadgio = rsp.Fields("Scadenzagg").Value / 30
            End If
            If rsp.Fields("decorrenza").Value Mod 30 = 0 Then
                ndec = DateInterval.Month
                nDecorrenza = rsp.Fields("decorrenza").Value / 30
            End If
            If rsp.Fields("frequenza").Value Mod 30 = 0 Then
                nscad = DateInterval.Month
                nFrequenza = rsp.Fields("frequenza").Value / 30
            End If
            ' The first installment falls Scadenzagg after the start. Later ones fall decorrenza
            ' after the start plus frequenza × (rata − 2). For example, start 15 Jan, Scadenzagg
            ' 30, decorrenza 60, frequenza 30 gives 15 Feb, 15 Mar and 15 Apr.
            If rata = 1 Then
                DEsc = DateAdd(nesc, Nscadgio, ndata)
                DScad = DEsc
                ' End of month: add a month, go to day 1, step back one day. So 15 Feb becomes 15
                ' Mar, then 1 Mar, then 28 Feb (29 in a leap year).
                If rsp.Fields("TipoScadenza1").Value = 1 Then
                    DScad = DateAdd(DateInterval.Month, 1, DScad)
                    DScad = DateSerial(DScad.Year, DScad.Month, 1)
                    DScad = DateAdd(DateInterval.Day, -1, DScad)
                End If
            Else
                DDec = DateAdd(ndec, nDecorrenza, ndata)
                DEsc = DateAdd(nscad, nFrequenza * (rata - 2), DDec)
                DScad = DEsc
                If rsp.Fields("TipoScadenza1").Value = 1 Then

                    DScad = DateAdd(DateInterval.Month, 1, DScad)
                    DScad = DateSerial(DScad.Year, DScad.Month, 1)
                    DScad = DateAdd(DateInterval.Day, -1, DScad)

                End If
            End If
            griglia("NRata", rata - 1).Value = rata
            ' The "d" format stores the due date as short-date text in the current culture, not as
            ' a Date value.
            griglia("Scadenza", rata - 1).Value = Format(DScad, "d")

        Next
        rsp.Close()

    End Sub
    ''' <summary>
    ''' Returns the Aliquota of VAT code Codice, or 0 when no tab_iva row matches. An unknown code
    ''' therefore reads the same as a 0% rate.
    ''' </summary>
    Public Function CercaCodiceIva(Codice As Integer) As Decimal
        Dim rr As New ADODB.Recordset
        rr.Open("select * from tab_iva where codice=" & Codice, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rr.BOF Then
            CercaCodiceIva = 0

        Else
            CercaCodiceIva = rr.Fields("Aliquota").Value

        End If
        rr.Close()
    End Function

    ''' <summary>
    ''' A rate's VAT in a document's summary (DDT/invoice, Bolletta), as the e-invoice's summary
    ''' takes it: from the unrounded taxable, to the cent, midpoints away from zero.
    ''' </summary>
    Public Function ImpostaRiepilogo(imponibile As Decimal, aliquota As Decimal) As Decimal
        ' For example, 12.50 at 10% is exactly 1.25. A taxable of 0.25 at 10% gives 0.025, which
        ' rounds to 0.03.
        Return Math.Round(imponibile * aliquota / 100, 2, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' Text longer than one character that is not numeric opens the customer search form, seeded
    ''' with that text. Otherwise the text is taken as a customer code, and the matching name,
    ''' address and city are written to destinazione.
    ''' </summary>
    Public Sub IdClienteModifica(sender As Control, Optional destinazione As Control = Nothing)
        Using db As New DBWelvovik
            'sender = controllo da modificare, di solito una textbox
            'destinazione è il control dove caricare nominativo e indirizzo
            Dim m As New mf
            Dim myobj As String
            myobj = "clienti"
            Dim RO As Cliente
            Dim f As frmanagraficaricerca
            ' A single non-numeric character or empty text goes to the code branch, where Val
            ' returns 0 and customer code 0 is looked up.
            If Not IsNumeric(sender.Text) And Len(sender.Text) > 1 Then
                ActTabella = myobj
                ActControl = sender
                f = New frmanagraficaricerca
                f.DaDove = "CASELLADITESTO"
                f.Nominativo.Focus()
                f.Nominativo.Text = sender.Text
                ' The queued Right-arrow keystroke is only handled once ShowDialog starts the
                ' modal message loop, so the search form receives it.
                SendKeys.Send("{right}")
                f.ShowDialog()
                f.Dispose()
            Else
                m.bmp = Val(sender.Text)
                RO = db.Clientes.Where(Function(x) x.codice = m.bmp).FirstOrDefault
                If Not IsNothing(destinazione) Then
                    ' The text is cleared first, so an unknown code leaves destinazione empty
                    ' instead of showing the previous customer.
                    destinazione.Text = ""
                    If Not IsNothing(RO) Then
                        destinazione.Text = RO.RagioneRagione2 & vbCrLf & RO.indirizzo & " " & RO.numerocivico & vbCrLf & RO.citta
                        ' The phone and mobile numbers go on a fourth line only when this
                        ' parameter is set.
                        If ParametriObj.Telefonoinintestazione Then
                            destinazione.Text &= vbCrLf & RO.TELEFONO & " " & RO.Cellulare
                        End If

                    End If
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Returns a file's invoice XML as text. A .p7m file is unwrapped with the external openssl
    ''' tool through assets\xmltempA.xml and xmltempB.xml; any other file is copied to xmltempB.xml.
    ''' A missing file gives "". On an exception a message box shows the file and error, and False
    ''' is returned converted to the string "False".
    ''' </summary>
    Function XmlDaP7mOpenSSL(Nomefile As String) As String
        Try

            If Not IO.File.Exists(Nomefile) Then
                XmlDaP7mOpenSSL = ""
                Exit Function
            End If
            If IO.Path.GetExtension(Nomefile).ToUpper = ".P7M" Then
                ' Both temp files are deleted first. If openssl then writes nothing, the check at
                ' the end returns "" instead of a stale XML from an earlier file.
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\xmltempA.xml") Then IO.File.Delete(My.Application.Info.DirectoryPath & "\assets\xmltempA.xml")
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\xmltempB.xml") Then IO.File.Delete(My.Application.Info.DirectoryPath & "\assets\xmltempB.xml")

                Dim dati As Byte() = IO.File.ReadAllBytes(Nomefile)

                ' A last byte of 61 ('=') is taken as base64 padding, and the bytes are then read
                ' as ASCII text before decoding. Base64 without padding goes the other path
                ' unchanged. An empty file throws here and ends in the Catch.
                If dati(dati.Length - 1) = 61 Then 'terminazione base 64
                    'occorre trasformare
                    IO.File.WriteAllBytes(My.Application.Info.DirectoryPath & "\assets\xmltempA.xml", Convert.FromBase64String(Encoding.ASCII.GetString(dati)))

                Else
                    IO.File.WriteAllBytes(My.Application.Info.DirectoryPath & "\assets\xmltempA.xml", dati)
                End If

                ' cmd runs with redirected standard input. Closing that stream after writing the
                ' commands ends cmd once they have run, and WaitForExit blocks until then.
                Dim cmdprompt As New Process
                cmdprompt.StartInfo.FileName = "cmd.exe"
                cmdprompt.StartInfo.CreateNoWindow = True
                cmdprompt.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                cmdprompt.StartInfo.UseShellExecute = False
                cmdprompt.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
                cmdprompt.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
                cmdprompt.StartInfo.RedirectStandardInput = True
                cmdprompt.StartInfo.RedirectStandardOutput = True
                cmdprompt.Start()
                Dim myCon As IO.StreamWriter = cmdprompt.StandardInput
                Dim myStreamOut As IO.StreamReader = cmdprompt.StandardOutput
                myCon.WriteLine("echo Attendere la chiusura di questa finestra")
                ' -inform DER reads binary DER, and -noverify extracts the signed content without
                ' checking the signer's certificate.
                myCon.WriteLine("openssl smime -verify -inform DER -in xmltempA.xml -noverify -out xmltempB.xml")
                myCon.Close()
                cmdprompt.WaitForExit()
                cmdprompt.Close()
            Else
                ' The copy overwrites xmltempB.xml, so both paths end at the same read below.
                IO.File.Copy(Nomefile, My.Application.Info.DirectoryPath & "\assets\xmltempB.xml", True)
            End If

            ' The file must exist at this point, which it does only if openssl or the copy
            ' produced it.
            If IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\xmltempB.xml") Then
                XmlDaP7mOpenSSL = IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\assets\xmltempB.xml")
            Else
                XmlDaP7mOpenSSL = ""
            End If

        Catch ex As Exception
            MsgBox(Nomefile & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            XmlDaP7mOpenSSL = False
        End Try

    End Function

    ''' <summary>
    ''' When the XmlDaP7mOpenSSL parameter is set, the work is passed to the openssl version.
    ''' Otherwise the .p7m is read as UTF-8 text and the XML is cut out by string search: control
    ''' characters 1–4 are removed, the text runs from after the last "?&gt;" declaration end to the
    ''' last "FatturaElettronica&gt;", and then non-ASCII characters are dropped. Failures follow
    ''' the same rules as the openssl version.
    ''' </summary>
    Function XmlDaP7m(Nomefile As String) As String
        If Parametri.Fields("XmlDaP7mOpenSSL").Value Then
            Return XmlDaP7mOpenSSL(Nomefile)
        Else
            Try
                If Not IO.File.Exists(Nomefile) Then
                    XmlDaP7m = ""
                    Exit Function
                End If
                Dim afile As IO.FileInfo
                afile = My.Computer.FileSystem.GetFileInfo(Nomefile)
                Dim Contents As String

                Contents = System.IO.File.ReadAllText(afile.FullName, System.Text.Encoding.UTF8)



                ' The endings of an XML declaration, with double or single quotes and with or
                ' without a space before "?>".
                Dim Tag() As String = {Chr(34) + "?" + Chr(62), Chr(34) + " ?" + Chr(62), Chr(39) + "?" + Chr(62), Chr(39) + " ?" + Chr(62), Chr(39) + "?" + Chr(62)}
                Dim valore As String = ""
                Dim resto As String = ""
                Dim Pos As Integer = 0
                Dim i As Integer

                resto = Contents
                Dim isRipeto As Boolean = False
                Do
                    isRipeto = False
                    ' First pass: for each code 1–4, only its first occurrence is checked. If the
                    ' character two places after it also has code 4 or less, four characters are
                    ' removed, so "ab\x04X\x04Ycd" becomes "abcd". The pass repeats until it
                    ' changes nothing.
                    For i = 1 To 4
                        Pos = InStr(resto, Chr(i))

                        If Pos > 0 Then
                            'controllo che non ci siano due tag di fila
                            If Asc(Mid(resto, Pos + 2, 1)) <= 4 Then


                                'return controllo v-capo nella stessa riga Trovato
                                'torno 3 char dietro e tolgo da là 
                                resto = resto.Substring(0, Pos - 1) + resto.Substring(Pos + 1 + 2)
                                isRipeto = True
                            End If

                        End If
                    Next
                    If Not isRipeto Then Exit Do
                Loop
                '2 giro per la nbsp che ce ne messi 2 di fila
                Do
                    isRipeto = False
                    For i = 1 To 4
                        Pos = InStr(resto, Chr(i))

                        If Pos > 0 Then
                            resto = resto.Substring(0, Pos - 1) + resto.Substring(Pos + 1)
                            isRipeto = True


                        End If
                    Next
                    If Not isRipeto Then Exit Do
                Loop
                Contents = resto


                ' Falls back to the first "<" when no declaration ending is found. Otherwise the
                ' start is just after the last declaration ending found, checked in Tag order.
                Dim PosI As Integer = InStr(Contents, "<") 'indica la posizione del nodo xml
                Dim Pos2 As Integer = 1  'contiene la posizione corrente


                For Each x As String In Tag
                    Pos2 = InStrRev(Contents, x)
                    If Pos2 <> 0 Then
                        'ho trovato il ? partendo da dietro 
                        PosI = Pos2 + x.Length
                        Exit For
                    End If
                Next
                Dim Posfine As Integer = InStrRev(Contents, "FatturaElettronica>")
                ' Posfine is the 1-based start of the last closing tag, so this length runs
                ' through its ">". For example, PosI 40 and Posfine 500 take 479 characters. With
                ' no closing tag Posfine is 0, the length is negative, and the Catch handles it.
                Valore = Contents.Substring(PosI - 1, Posfine - PosI + "FatturaElettronica>".Length)

                ' tolgo i char minori di 9, maggiori di 126 e il punto interrogativo
                PosI = -1
                ' Removes every character below code 9, above 126, or equal to '?'. This drops all
                ' non-ASCII letters and every question mark in the content. PosI is not advanced
                ' after a removal, so the character moved into that slot is checked next. The text
                ' ends in ">", which is always kept, so the index never goes past the end.
                While PosI < Valore.Length - 1
                    PosI += 1
                    Dim OK As Boolean = False
                    While Not OK
                        Dim nn As Integer = Asc(Valore.Substring(PosI, 1))
                        If nn < 9 Or nn > 126 Or nn = 63 Then
                            Valore = Valore.Substring(0, PosI) & Valore.Substring(PosI + 1, Valore.Length - PosI - 1)
                            OK = False
                        Else
                            OK = True

                        End If

                    End While
                End While
                XmlDaP7m = Valore
            Catch ex As Exception
                MsgBox(Nomefile & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                XmlDaP7m = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Writes the bytes as the request body with the given content type and method, and returns the
    ''' whole response body as text. No exception is caught, so a failed connection or an error
    ''' status from GetResponse reaches the caller.
    ''' </summary>
    Public Function SendRequest(uri As Uri, jsonDataBytes As Byte(), contentType As String, method As String) As String

        ' Create the web request  
        Dim request As WebRequest = WebRequest.Create(uri)


        request.ContentType = contentType
        request.Method = method

        ' Set properties of the request object.  

        request.ContentLength = jsonDataBytes.Length

        ' Get the request stream and write the data into request stream object.  
        Dim dataStream As Stream = request.GetRequestStream()
        dataStream.Write(jsonDataBytes, 0, jsonDataBytes.Length)
        dataStream.Close()
        ' Get the stream containing response data.  
        dataStream = request.GetResponse().GetResponseStream()
        Dim reader As New StreamReader(dataStream)
        ' Read the content.  
        Dim responseFromServer As String = reader.ReadToEnd()
        ' Cleanup the reader and the stream.  
        reader.Close()
        dataStream.Close()
        Return responseFromServer

    End Function


    ''' <summary>
    ''' Lists every tab_iva row by code in FrmListaGen, with two columns: code and description.
    ''' </summary>
    Public Sub TabellaCodiciiva(Controllo As System.Windows.Forms.Control)
        Dim f As New FrmListaGen
        ActControl = Controllo
        Dim ro As New ADODB.Recordset
        Dim Ordine, Tabella As String
        Ordine = "codice"
        Tabella = "tab_iva"
        ro.Open("select * from " & Tabella & " order by " & Ordine, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        f.Text = "Elenco voci"

        f.Lista.ColumnCount = 2
        f.Lista.RowCount = 0
        f.Lista.Columns(0).HeaderText = "Codice"
        f.Lista.Columns(1).HeaderText = "Descrizione"

        f.Lista.Columns(0).Width = 100
        ' The description column is as wide as the whole grid, so long descriptions are shown in
        ' full and the grid scrolls sideways.
        f.Lista.Columns(1).Width = f.Lista.Width
        f.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        f.Lista.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Dim I As Short
        I = -1

        Do Until ro.EOF
            I = I + 1
            f.Lista.Rows.Add()
            f.Lista.Item(0, I).Value = ro.Fields("Codice").Value
            f.Lista.Item(1, I).Value = ro.Fields("descrizione").Value
            ro.MoveNext()
        Loop

        ' The dialog opens only when at least one row was added. The recordset and form are
        ' released in both cases.
        If I > -1 Then
            f.Lista.RowCount = I + 1
            f.ShowDialog()
        End If
        ro.Close()
        f.Dispose()
    End Sub
    ''' <summary>
    ''' Lists the rows of table MyTabella whose descrizione starts with iniziale, ordered by
    ''' description. The campoid column is shown as the code.
    ''' </summary>
    Public Sub TabellaIdDescrizione(sender As Control, MyTabella As String, Optional iniziale As String = "", Optional campoid As String = "id")
        Dim f As New FrmListaGen
        ActControl = sender
        Dim ro As New ADODB.Recordset
        Dim Ordine, Tabella As String
        Ordine = campoid

        Tabella = MyTabella
        ' Quotes in iniziale are doubled, so a name like "Dell'Acqua" stays inside the SQL string
        ' literal. An empty iniziale matches every row.
        ro.Open("select * from " & Tabella & " where descrizione like '" & iniziale.Replace("'", "''") & "%' order by descrizione", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        f.Text = "Elenco voci"

        f.Lista.ColumnCount = 2
        f.Lista.RowCount = 0
        f.Lista.Columns(0).HeaderText = "Codice"
        f.Lista.Columns(1).HeaderText = "Descrizione"

        f.Lista.Columns(0).Width = 100
        f.Lista.Columns(1).Width = f.Lista.Width
        f.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        f.Lista.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Dim I As Short
        I = -1

        Do Until ro.EOF
            I = I + 1
            f.Lista.Rows.Add()
            f.Lista.Item(0, I).Value = ro.Fields(campoid).Value
            f.Lista.Item(1, I).Value = ro.Fields("descrizione").Value
            ro.MoveNext()
        Loop

        If I > -1 Then
            f.Lista.RowCount = I + 1
            f.ShowDialog()
        End If
        ro.Close()
        f.Dispose()
    End Sub
    ''' <summary>
    ''' Category picker: lists rows whose description starts with the control's text, ordered by
    ''' code, with the master field in a third column.
    ''' </summary>
    Public Sub TabellaCategorie(Controllo As System.Windows.Forms.Control)
        Dim f As New FrmListaGen
        ActControl = Controllo
        Dim ro As New ADODB.Recordset
        Dim Ordine, Tabella As String
        Ordine = "codice"
        Tabella = "categoria"
        ro.Open("select * from " & Tabella & " where descrizione like '" & mylibreria.Rp(Controllo.Text) & "%' order by " & Ordine, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        f.Text = "Elenco voci"

        f.Lista.ColumnCount = 3
        f.Lista.RowCount = 0
        f.Lista.Columns(0).HeaderText = "Codice"
        f.Lista.Columns(1).HeaderText = "Descrizione"
        f.Lista.Columns(2).HeaderText = "Master"

        f.Lista.Columns(0).Width = 100
        f.Lista.Columns(1).Width = FrmListaGen.Lista.Width
        f.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        f.Lista.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Dim I As Short
        I = -1

        Do Until ro.EOF
            I = I + 1
            f.Lista.Rows.Add()
            f.Lista.Item(0, I).Value = ro.Fields("Codice").Value
            f.Lista.Item(1, I).Value = ro.Fields("descrizione").Value
            f.Lista.Item(2, I).Value = ro.Fields("master").Value
            ro.MoveNext()
        Loop

        If I > -1 Then
            f.Lista.RowCount = I + 1
            f.ShowDialog()
        End If
        ro.Close()
        f.Dispose()
    End Sub


    ''' <summary>
    ''' Article picker: matches articles whose description or code starts with the control's text,
    ''' and adds the supplier's name from clienti.
    ''' </summary>
    Public Sub TabellaArticoli(Controllo As System.Windows.Forms.Control)
        Dim f As New FrmListaGen
        ActControl = Controllo
        Dim ro As New ADODB.Recordset
        Dim Ordine, Tabella As String
        Ordine = "codice"
        Tabella = "magazz"
        Dim sql As String = ""
        ' "where true" lets each filter be appended with " and". The left join keeps articles with
        ' no matching supplier, whose Fornitore cell is then empty.
        sql &= "select magazz.*,clienti.ragione from magazz left join clienti on clienti.codice=magazz.codfornitore where true"
        sql &= " and (descrizione like '" & mylibreria.Rp(Controllo.Text) & "%' or magazz.codice like '" & mylibreria.Rp(Controllo.Text) & "%')"
        sql &= " order by descrizione"
        ro.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        f.Text = "Elenco voci"

        ' Columns are created by name here, so the loop below fills cells by column name instead
        ' of by index.
        f.Lista.ColumnCount = 0
        f.Lista.RowCount = 0
        f.Lista.Columns.Add("codice", "Codice")
        f.Lista.Columns.Add("descrizione", "Descrizione")
        f.Lista.Columns.Add("fornitore", "Fornitore")
        f.Lista.Columns("codice").HeaderText = "Codice"
        f.Lista.Columns("descrizione").HeaderText = "Descrizione"
        f.Lista.Columns("fornitore").HeaderText = "Fornitore"

        f.Lista.Columns("codice").Width = 100
        f.Lista.Columns("descrizione").Width = FrmListaGen.Lista.Width
        f.Lista.Columns("codice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        f.Lista.Columns("descrizione").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Dim I As Short
        I = -1

        Do Until ro.EOF
            I = I + 1
            f.Lista.Rows.Add()
            f.Lista.Item("codice", I).Value = ro.Fields("Codice").Value
            f.Lista.Item("descrizione", I).Value = ro.Fields("descrizione").Value
            f.Lista.Item("fornitore", I).Value = ro.Fields("ragione").Value

            ro.MoveNext()
        Loop

        If I > -1 Then
            f.Lista.RowCount = I + 1
            f.ShowDialog()
        End If
        ro.Close()
        f.Dispose()
    End Sub

End Module
