' Fills a Word template from the controls of a Windows Forms form, then saves, exports, prints or
' shows the result, and also holds small helpers for fixed-width text, month ends and clearing
' ADODB records. StampaWord works on a timestamped copy of the template, so the template file
' itself is never opened. It first replaces `<<me.text>>` and `<<name>>` placeholders with control
' text. DataGridView contents go into Word tables whose first cell carries a `<<gridname_NN>>`
' tag. The formatting helpers read either plain values or ADODB fields, and SvuotaRecord blanks
' the updatable fields of the current record.
Imports ADODB
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Win32
Imports System.IO


Partial Module mylibreria

    ''' <summary>
    ''' The order of the output flags matters: SalvaWord is checked first, then Salvainpdf, then
    ''' printing; only when ApriExcel is True and the other two flags are False is Word left open
    ''' and visible. Nomefilepdf is the target path both for SaveAs and for the PDF export.
    ''' </summary>
    Public Sub StampaWord(mypath As String, myform As Form, Optional mylistacampi As List(Of String) = Nothing, Optional Nomestampante As String = "", Optional Salvainpdf As Boolean = False, Optional Nomefilepdf As String = "", Optional CreaRigheGriglia As Boolean = True, Optional NCopie As Integer = 1, Optional ApriExcel As Boolean = False, Optional SalvaWord As Boolean = False)

        Dim pannello As Control
        Dim dgg As DataGridView

        '        Inizio controlli preliminari---------------------------------------------------------------------------------------------------
        If Not System.IO.File.Exists(mypath) Then
            MsgBox("File modello " & mypath & " non trovato.", MsgBoxStyle.Critical)
            Return
        End If

        Dim xControls As New ControlsCollection(myform)

        Dim isOpen As Boolean = False

        Dim vvTmp As Microsoft.Win32.RegistryKey

        'verifica presenza Word e lettura path applicazione
        vvTmp = Registry.ClassesRoot.OpenSubKey("Word.Application", False)

        ' If the Word COM class is not registered, the sub returns silently without any message.
        If IsNothing(vvTmp) Then
            Exit Sub
        End If

        Dim WordApp As New Word.Application
        ' Word has already started at this point, so a rejected extension must quit it before
        ' leaving.
        If Path.GetExtension(mypath).ToUpper <> ".DOCX" And Path.GetExtension(mypath).ToUpper <> ".DOC" Then
            MsgBox("File non compatibile", MsgBoxStyle.Exclamation)
            WordApp.Quit()
            Exit Sub
        End If

        'crea copia temporanea del file template
        Dim nomecopia As String = IO.Path.GetDirectoryName(mypath) & "\temp"
        If Not System.IO.Directory.Exists(nomecopia) Then
            System.IO.Directory.CreateDirectory(nomecopia)
        End If
        ' The copy name joins adessorovescio() and IdentificativoPc inside a "temp" subfolder next
        ' to the template, so filling and saving never touch the template itself.
        nomecopia &= "\" & adessorovescio() & "_" & CStr(IdentificativoPc)
        System.IO.File.Copy(mypath, nomecopia)

        Dim doc As Word.Document
        Try
        ' Apre il documento in Word
        doc = WordApp.Documents.Open(nomecopia)

        WordApp.Visible = False

        Dim nomecampo As String = ""
        ' When no field list is passed, every control name gathered by ControlsCollection is used
        ' as a candidate placeholder.
        If IsNothing(mylistacampi) OrElse mylistacampi.Count = 0 Then
            'popolamento lista campi
            mylistacampi = New List(Of String)

            For Each pannello In xControls.Controls
                mylistacampi.Add(pannello.Name)
                Debug.Print(pannello.Name)
            Next

        End If

        Dim xIndex As Integer = 1
        Dim lookupString As String = "<<me.text>>"
        Dim replacewithString As String = myform.Text
        Dim tbl As Word.Table

        WordApp.Selection.Find.ClearFormatting()
        WordApp.Selection.Find.Replacement.ClearFormatting()
        With WordApp.Selection.Find
            .Text = lookupString
            .Replacement.Text = replacewithString
            .Forward = True
            .Wrap = Word.WdFindWrap.wdFindContinue
            .Format = False
            .MatchCase = False
            .MatchWholeWord = False
            .MatchWildcards = False
            .MatchSoundsLike = False
            .MatchAllWordForms = False
        End With
        ' Selection.Find with wdFindContinue and wdReplaceAll replaces every occurrence in the
        ' document, whatever the current selection is.
        WordApp.Selection.Find.Execute(Replace:=Word.WdReplace.wdReplaceAll)

        For Each xk As String In mylistacampi 'ogni nome del mlnomicampi(Po i) contienendo un nome di controllo in formato stringa

            If xk = "" Then Continue For
            If xControls.Controls.Contains(xk) Then
                If TypeOf xControls.Controls(xk) Is DataGridView Then

                    dgg = CType(xControls.Controls(xk), DataGridView)
                    Dim NRigheGriglia As Integer = dgg.RowCount


                    'butto dentro la lista le colonne tabellano da allineare ai campi riga=tableindex colonna=indice
                    Dim Listacolonneword As New List(Of Integer)

                    Dim Listaclonnegriglia As New List(Of Integer)
                    ' Listaclonnegriglia holds the real indexes of the visible grid columns only,
                    ' so a table tag number counts visible columns; with column 0 hidden the list
                    ' is {1,2,...}.
                    For Ix As Integer = 0 To dgg.ColumnCount - 1
                        If dgg.Columns(Ix).Visible Then
                            Listaclonnegriglia.Add(Ix)
                        End If
                    Next

                    For tableindex As Integer = 1 To doc.Tables.Count ' scorre ogni tabella
                        tbl = doc.Tables(tableindex)

                        Dim PrimaRigaCampiDaStampare As Boolean = False
                        Dim RigaCampiDaStampare As Integer = 0
                        ' Only the first three rows of each table are searched for the tag row.
                        For rigatable As Integer = 1 To Math.Min(tbl.Rows.Count, 3) ' Scorre le prime tre righe delle colonne della tabella
                            Dim tmp As String = tbl.Rows(rigatable).Cells(1).Range.Text
                            ' A Word cell's Range.Text ends with a two-character end-of-cell
                            ' marker, so dropping 6 characters removes the two-digit number, the
                            ' ">>" and that marker. For example, "<<dgv_01>>" plus the marker
                            ' matches "<<dgv_" when xk is "dgv". The comparison is case-sensitive
                            ' against the lowercased control name, so tags must be written in
                            ' lower case.
                            If tmp.Length - 6 > 0 Then
                                If Mid(tmp, 1, tmp.Length - 6) = "<<" & xk.ToLower & "_" Then
                                    RigaCampiDaStampare = rigatable

                                    For Ix As Integer = 1 To tbl.Columns.Count
                                        Dim xx As Integer = 0
                                        Dim stringa As String = tbl.Cell(RigaCampiDaStampare, Ix).Range.Text
                                        If CampiCompresiTra(stringa, "<<", ">>").count > 0 Then
                                            ' The last two characters of the first `<<...>>` item
                                            ' in each cell of the tag row give a 1-based visible
                                            ' grid column, and a cell without a tag gives 0. For
                                            ' example, "<<dgv_03>>" maps that Word column to the
                                            ' third visible grid column.
                                            xx = Int(Right(CampiCompresiTra(stringa, "<<", ">>")(0), 2))
                                        End If
                                        Listacolonneword.Add(xx) 'la colonna della tale tabella è della tale colonnagriglia vale  -1 se nn c'è
                                    Next

                                    PrimaRigaCampiDaStampare = True
                                    Exit For
                                End If
                            End If

                        Next
                        If PrimaRigaCampiDaStampare Then ' controllo inutile perchè se è primario allora esiste almeno la prima 
                            ' Grid row r is written to table row RigaCampiDaStampare + r, so the
                            ' first grid row overwrites the tag row itself. If the grid has no
                            ' rows, the tags stay in the document.
                            For RigagrigliaDaStam As Integer = 0 To NRigheGriglia - 1
                                ' Rows are appended at the end of the table only when the target
                                ' row does not exist yet. A tag row at 2 with 4 grid rows in a
                                ' 3-row table appends rows until row 5 exists.
                                If RigagrigliaDaStam + RigaCampiDaStampare > tbl.Rows.Count Then
                                    tbl.Rows.Add()
                                End If

                                For Ix As Integer = 0 To Listacolonneword.Count - 1
                                    If Listacolonneword(Ix) > 0 Then 'questa è la colonna griglia si deve prendere il campo corrispondente 

                                        Dim RigagriglaDaStmpre As Integer = Listaclonnegriglia(Listacolonneword(Ix) - 1) 'vale -1 se nn c'è abbinamento
                                        ' ora copia il campo 
                                        If RigagriglaDaStmpre >= 0 And RigagriglaDaStmpre <= dgg.ColumnCount - 1 Then 'uguale nn c'è abbinamento
                                            ' DBNull cells become an empty string, and any other
                                            ' value is assigned to the Word cell text as it is.
                                            tbl.Cell(RigaCampiDaStampare + RigagrigliaDaStam, Ix + 1).Range.Text = If(IsDBNull(dgg.Rows(RigagrigliaDaStam).Cells(RigagriglaDaStmpre).Value), "", dgg.Rows(RigagrigliaDaStam).Cells(RigagriglaDaStmpre).Value)
                                        End If
                                    End If
                                Next
                            Next


                        End If
                    Next


                Else
                    'Il tipo dati del controllo è un default
                    If TypeOf xControls.Controls(xk) Is CheckBox Then
                        ' Check boxes and picture boxes have no text placeholder, so their
                        ' `<<name>>` tags are left untouched.
                        Continue For
                    End If

                    If TypeOf xControls.Controls(xk) Is PictureBox Then
                        Continue For
                    End If
                    lookupString = "<<" & xk & ">>"

                    ' Control line breaks are turned into bare line feeds before they go into the
                    ' Word text.
                    replacewithString = xControls.Controls(xk).Text.Replace(vbCrLf, vbLf)

                    WordApp.Selection.Find.ClearFormatting()
                    WordApp.Selection.Find.Replacement.ClearFormatting()
                    With WordApp.Selection.Find
                        .Text = lookupString
                        ' Word's Find replacement text is limited to 255 characters, so longer
                        ' text is cleared here and written by the range loop below.
                        .Replacement.Text = If(replacewithString.Length > 255, "", replacewithString)
                        .Forward = True
                        .Wrap = Word.WdFindWrap.wdFindContinue
                        .Format = False
                        .MatchCase = False
                        .MatchWholeWord = False
                        .MatchWildcards = False
                        .MatchSoundsLike = False
                        .MatchAllWordForms = False
                    End With
                    If replacewithString.Length > 255 Then
                        Dim rng As Word.Range = doc.Content
                        ' The range search uses wdFindStop and collapses after each insertion, so
                        ' every placeholder is visited once and the loop ends at the end of the
                        ' document, even if the inserted text contains the tag again.
                        Do While rng.Find.Execute(FindText:=lookupString, MatchCase:=False, MatchWholeWord:=False, MatchWildcards:=False, MatchSoundsLike:=False, MatchAllWordForms:=False, Forward:=True, Wrap:=Word.WdFindWrap.wdFindStop, Format:=False)
                            rng.Text = replacewithString
                            rng.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                        Loop
                    Else
                        WordApp.Selection.Find.Execute(Replace:=Word.WdReplace.wdReplaceAll)
                    End If

                End If

            End If

            xIndex = xIndex + 1
        Next xk
        Catch
            ' On any error during filling, Word is closed without saving and the exception goes
            ' back to the caller; the temporary copy stays on disk.
            WordApp.Quit(Word.WdSaveOptions.wdDoNotSaveChanges)
            Throw
        End Try

        ' Marking the document as saved stops Word from asking to save changes when it is closed
        ' or quit below.
        doc.Saved = True ' rende inattivo il reperimento della versione precedente del file

        'gestione del salvataggio del file word
        If SalvaWord = True Then
            'salvataggio in WORD
            Try
                doc.SaveAs(Nomefilepdf)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
            WordApp.Documents.Close()
            WordApp.Quit()
        ElseIf Salvainpdf = True Then
            'esportazione in PDF
            Try
                doc.ExportAsFixedFormat(Nomefilepdf, Word.WdExportFormat.wdExportFormatPDF)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
            WordApp.Documents.Close()
            WordApp.Quit()
            'stampa
        ElseIf ApriExcel = False Then
            '1)stampa su stampante del computer
            Dim nome As String = ""
            ' The current default printer is remembered only when a different printer is
            ' requested, and it is restored after printing.
            If Nomestampante <> "" Then
                nome = WordApp.ActivePrinter
                WordApp.ActivePrinter = Nomestampante
            End If
            ' Each loop pass sends one full PrintOut, so NCopie below 1 prints nothing.
            For NumCopi As Integer = 1 To NCopie
                WordApp.PrintOut()
            Next
            If nome <> "" Then
                WordApp.ActivePrinter = nome
            End If

            WordApp.Documents.Close()
            WordApp.Quit()
        Else
            WordApp.Visible = True
        End If

    End Sub



    ''' <summary>
    ''' Centres a value in a field of nn characters: longer text is cut to nn, and shorter text gets
    ''' only left padding. For "abc" with nn = 8, Int(5/2) = 2 spaces are added, giving "  abc",
    ''' which is 5 characters and not 8.
    ''' </summary>
    Function GiustCentra(at As Object, nn As Integer) As String
        If TypeOf at Is ADODB.Field Then at = at.Value
        Dim tmp As String = NullotoVuoto(at)
        If nn = 0 Then
            Return ""
        End If

        Dim stringa As String
        ' Non-string numeric values go through Str, which puts a leading space before positive
        ' numbers. For example, Integer 42 becomes " 42", three characters.
        If VarType(at) <> VariantType.String AndAlso IsNumeric(tmp) Then

            stringa = Str(tmp)
        Else
            stringa = tmp
        End If

        If Len(stringa) >= nn Then
            Return Left(stringa, nn)
        Else
            Return Space(Int((nn - Len(stringa)) / 2)) & stringa
        End If
    End Function

    ''' <summary>
    ''' Left-justifies a value to exactly nn characters, by cutting longer text or padding with
    ''' trailing spaces on the right. For example, "ab" with nn = 5 gives "ab   ".
    ''' </summary>
    Function GiustSX(at As Object, nn As Integer) As String
        If TypeOf at Is ADODB.Field Then at = at.Value
        'andremo a giustificare a sinistra 
        Dim tmp As String = NullotoVuoto(at)
        If nn = 0 Then
            Return ""
        End If
        Dim stringa As String
        ' Unlike GiustCentra, every non-string value is passed through Str, with no IsNumeric
        ' check.
        If VarType(at) <> VariantType.String Then
            stringa = Str(tmp)
        Else
            stringa = tmp
        End If

        If Len(stringa) >= nn Then
            Return Left(stringa, nn)
        Else
            Return stringa & Space(nn - Len(stringa))
        End If
    End Function

    ''' <summary>
    ''' Late binding reads the Name property of each element and compares names case-insensitively.
    ''' The function returns at the first match; if no element matches, it returns the default
    ''' False.
    ''' </summary>
    Function EsisteMembro(ByVal MyInsieme As Object, ByVal MyStringa As String) As Boolean

        ' Questa funzione verifica se MyStringa è un membro dell'insieme MyInsieme
        ' Il tipo dell'insieme può essere VBCollection o ControlCollection
        Dim MyElemento

        For Each MyElemento In MyInsieme
            If UCase(MyElemento.Name) = UCase(MyStringa) Then
                EsisteMembro = True
                Exit Function
            End If
        Next MyElemento

    End Function

    ''' <summary>
    ''' Returns the last day of the month of the given date as text, or an empty string when the
    ''' input is not a date. It moves one month ahead, goes to day 1, then steps back one day, which
    ''' works for every month length. The text format comes from the current culture through CStr.
    ''' </summary>
    Public Function FineMese(data As String) As String
        Dim myd As Date
        If IsDate(data) Then
            myd = CDate(data)
            myd = DateAdd(DateInterval.Month, 1, myd)
            myd = DateSerial(myd.Year, myd.Month, 1)
            myd = DateAdd(DateInterval.Day, -1, myd)
            Return CStr(myd)
        Else
            Return ""
        End If
    End Function

    Public Sub SvuotaRecord(Da_Recordset As ADODB.Recordset)
        Dim Field As ADODB.Field, DataType As ADODB.DataTypeEnum
        For Each Field In Da_Recordset.Fields
            ' Only fields flagged as updatable, or with unknown updatability, are changed, so
            ' computed or read-only fields are skipped.
            If (Field.Attributes And (FieldAttributeEnum.adFldUpdatable Or FieldAttributeEnum.adFldUnknownUpdatable)) <> 0 Then
                ' Se non è un campo computed
                DataType = Field.Type

                ' Wide-character string fields get an empty string. Types whose enum value is at
                ' most adCurrency (empty, small integer, integer, single, double, currency) get 0,
                ' and adDate fields get DBNull. Any other type, such as adVarChar or adBoolean,
                ' keeps its value.
                Select Case DataType

                    Case DataTypeEnum.adVarWChar, DataTypeEnum.adLongVarWChar
                        Field.Value = ""

                    Case Is <= DataTypeEnum.adCurrency
                        Field.Value = 0
                    Case DataTypeEnum.adDate
                        Field.Value = DBNull.Value
                End Select
            End If
        Next
    End Sub


End Module
