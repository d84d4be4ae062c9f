' Builds a fixed-width text export on the desktop from the invoices listed in the grid: a header
' record for the company and period, then for each invoice a client record followed by records
' tagged "1", "2", "5" and "AA". Each invoice's data is read through two ADODB recordsets that are
' opened and closed on every row, and the whole text is built in memory before a single write.
' Other handlers open selected electronic-invoice files as PDF or HTML, refill the document types
' and reset the grid columns. DatatableFromXml loads one named XML node into a DataSet and returns
' one table from it.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml.Serialization
Imports ADODB
Imports System.Xml
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Net.Mail
Imports Elreren
Imports System.Data.OleDb

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field has a fixed width, so each literal's length and each padding width sets the
    ''' column offsets of everything after it on the same line; changing any of them shifts the rest
    ''' of the record.
    ''' </summary>
    Private Sub CreaFileExportToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' Both recordsets are reused for every grid row, so each must be closed at the end of the
        ' loop before the next Open on the same object.
        Dim rst, rstCliente As New ADODB.Recordset
        Dim percorso As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
        Dim c As String = ""
        c = c & mylibreria.GiustSX(Parametri!Ragionesoc.Value, 40)

        ' The period dates appear first in the six-character GGMMAA form and again from the "3
        ' 028S" marker onward in the eight-character GGMMAAAA form; the end date is written three
        ' times in each block.
        c = c & mylibreria.GGMMAA(dalladata.Text)
        c = c & mylibreria.GGMMAA(alladata.Text)
        c = c & mylibreria.GGMMAA(alladata.Text)
        c = c & "000000000000000000"
        c = c & mylibreria.GGMMAA(alladata.Text)
        c = c & "000000000000000000" ' ID SDI
        c = c & "B"
        c = c & mylibreria.GiustSX(Parametri!partitaiva.Value, 16)
        c = c & "3 028S"
        c = c & mylibreria.GGMMAAAA(dalladata.Text)
        c = c & mylibreria.GGMMAAAA(alladata.Text)
        c = c & mylibreria.GGMMAAAA(alladata.Text)
        c = c & "000000000000000000000000"
        c = c & mylibreria.GGMMAAAA(alladata.Text)
        c = c & "000000000000000000000000" ' ID SDI
        c = c & "EN"
        c = c & "000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000S000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000" 'campi EXTRA 1 e export
        c = c & vbCrLf
        ' Only rows whose idnumber cell holds a value produce records; a row whose cell value is
        ' Nothing adds no text.
        For Each rig As DataGridViewRow In griglia.Rows() ' riga
            If IsNothing(rig.Cells("idnumber").Value) = False Then


                c = c & "0"
                c = c & "C"
                c = c & " "
                Dim sql As String = ""
                ' The id and, below, codcliente are inserted unquoted into the SQL, so both must
                ' be numeric for the queries to parse.
                sql = "select * from FattureDati where idnumber=" & rig.Cells("idnumber").Value
                rst.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                sql = "select * from clienti where codice=" & rst!codcliente.value
                rstCliente.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                ' Client name, VAT number, tax code and address are written twice in this record
                ' at different widths (34 vs 35, 30 vs 60), so each occurrence has its own column
                ' position.
                c = c & mylibreria.GiustSX(rstCliente!ragione.Value, 34)
                c = c & mylibreria.GiustSX(rstCliente!ragione2.Value, 20)
                c = c & mylibreria.GiustSX(rstCliente!partitaiva.Value, 11)
                c = c & mylibreria.GiustSX(rstCliente!codicefiscale.Value, 16)
                c = c & mylibreria.GiustSX(rstCliente!indirizzo.Value, 30)
                c = c & mylibreria.GiustSX(rstCliente!citta.Value, 25)
                c = c & mylibreria.GiustSX(rstCliente!cap.Value, 5)
                c = c & mylibreria.GiustSX(rstCliente!provincia.Value.ToString.toupper, 2)
                c = c & "N"
                c = c & "              N                                                                                          N    N                                                                                        N00000000 9  5N     NN  S"
                ' The client code is written with fill character "0" at width 7 here, while record
                ' "1" formats the same code to 8 digits.
                c = c & mylibreria.giust(rstCliente!codice.Value, "0", 7)
                c = c & "                                                                                                "
                c = c & mylibreria.GiustSX(rstCliente!ragione.Value, 35)
                c = c & mylibreria.GiustSX(rstCliente!ragione2.Value, 20)
                c = c & Space(84)
                c = c & mylibreria.GiustSX(rstCliente!partitaiva.Value, 11)
                c = c & "                 " '17
                c = c & mylibreria.GiustSX(rstCliente!codicefiscale.Value, 16)
                c = c & "            " '12
                c = c & mylibreria.GiustSX(rstCliente!indirizzo.Value, 60)
                c = c & mylibreria.GiustSX(rstCliente!citta.Value, 40)
                c = c & "                                                                                                                                                                                                                                                                                                                                                                                                                                                                       00000000                                                               RTSNN                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                             00000000N"
                c = c & vbCrLf

                ' rigo2
                c = c & "1"
                c = c & Space(8)

                c = c & mylibreria.GGMMAA(rst!datadoc.value)

                c = c & "I"

                ' The format gives 12 integer and 2 decimal digits, e.g. 1234.5 becomes
                ' "000000001234.50" (15 characters); the "." is replaced by the current culture's
                ' decimal separator, so an Italian culture writes a comma.
                c = c & Format(rst!nettodapagare.Value, "000000000000.00")
                ' Uses the VAT number when it is not empty, otherwise the tax code, padded to 16
                ' either way.
                If rstCliente!partitaiva.Value <> "" Then
                    c = c & mylibreria.GiustSX(rstCliente!partitaiva.Value, 16)
                Else
                    c = c & mylibreria.GiustSX(rstCliente!codicefiscale.Value, 16)
                End If
                ' Pads the numeric client code to 8 digits, e.g. 42 becomes "00000042".
                c = c & Format(rstCliente!codice.Value, "00000000")
                c = c & "                    F4405000100000000                        0********                             "
                c = c & mylibreria.GiustSX(rst!numdoc.value, 8) 'numfatt
                c = c & "             12A 1  1440050001000000000         0000100000        "
                ' Drops the first two characters of the eight-character date, leaving six; the
                ' full eight-character date follows immediately.
                c = c & mylibreria.GGMMAAAA(rst!datadoc.value).Substring(2)
                c = c & mylibreria.GGMMAAAA(rst!datadoc.value)
                c = c & "        "
                c = c & "E"
                c = c & "    00000000       0.000000          "
                c = c & mylibreria.GiustSX(rst!numdoc.value, 8)
                c = c & "                                                                                                                A 1  1                                                                 "
                c = c & mylibreria.GiustSX(rst!numdoc.value, 8)
                c = c & "                         1                0.00           0.00 0.000.00                                   "
                c = c & mylibreria.GiustSX(rstCliente!partitaiva.Value, 16)
                c = c & "            NN"
                c = c & vbCrLf
                ' Record "2" writes only the first VAT bracket (imponibile1, aliquota1, iva1); the
                ' rate is two digits, e.g. 4 becomes "04", and the VAT amount keeps three
                ' decimals.
                c = c & "2"
                c = c & Format(rst!imponibile1.Value, "000000000000.00")
                c = c & Format(rst!aliquota1.Value, "00")
                c = c & Format(rst!iva1.Value, "0000000000.000")
                c = c & " 0      "
                c = c & vbCrLf
                'rigo5 cumularea
                c = c & "5"
                c = c & "44 5   3"
                c = c & Format(rst!imponibile1.Value, "000000000000.00")
                c = c & Format(rst!aliquota1.Value, "00")
                c = c & vbCrLf
                ' rigo AA
                c = c & "AA 1 12           "
                c = c & "44 5   3"
                c = c & mylibreria.GGMMAA(rst!datadoc.value)
                c = c & mylibreria.GGMMAAAA(rst!datadoc.value)
                c = c & vbCrLf
                ' Closing here makes the next iteration's Open calls valid.
                rst.Close()
                rstCliente.Close()
            End If
        Next
        ' File.WriteAllText overwrites any existing MBPC0001.DAT and writes UTF-8 without a
        ' byte-order mark.
        File.WriteAllText(percorso & "\MBPC0001.DAT", c)
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub
    Private Sub ImpostaStampantePredefinita(ByVal nomeStampante As String)
        Dim settings As New PrinterSettings()
        settings.PrinterName = nomeStampante
        settings.DefaultPageSettings.Landscape = True
        settings.PrinterName = nomeStampante
        settings.DefaultPageSettings.Landscape = True
    End Sub
    ''' <summary>
    ''' Runs when the browser control finishes loading a document and only writes a console message.
    ''' </summary>
    Private Sub WebBrowser1_PrintDocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Console.WriteLine("La stampa è stata completata.")
    End Sub
    Private Sub ResetColonneToolStripMenuItem_Click(sender As Object, e As EventArgs)
        mylibreria.ResetColonne(griglia)
    End Sub


    Private Sub Label4_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' A double-click on the label reloads the document-type list.
    ''' </summary>
    Private Sub Label4_DoubleClick(sender As Object, e As EventArgs)
        RiempiTipoDocumento()
    End Sub
    ''' <summary>
    ''' Each selected file is read as text, turned into HTML by WriteHTMLFromXML, saved to a temp
    ''' copy, then passed to HTMLtoPDF; an empty result shows the HTML in a modal browser form,
    ''' otherwise the returned string is started as a process.
    ''' </summary>
    Private Sub LeggiFatturaElettronicToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim d = kk_percorsoradice & "\FatturaElettronicaXML\ultima"
        OpenFileDialog1.InitialDirectory = d
        OpenFileDialog1.Filter = "XML|*.xml;*.p7m"
        OpenFileDialog1.Title = "Seleziona la fattura elettronica"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = True ' Abilita la selezione multipla
        Dim rispostadialog = OpenFileDialog1.ShowDialog
        If rispostadialog = DialogResult.OK Then
            Dim FE As New FatturaElettronicaGit.FatturaElettronicaGit
            Dim i As Integer = 0
            For Each nomefile In OpenFileDialog1.FileNames
                Dim contenuto = File.ReadAllText(nomefile)
                i = i + 1
                Dim ritorno = FE.WriteHTMLFromXML(contenuto)
                ' The counter numbers the temp copies per selection, e.g. the third file becomes
                ' "IT00000000003.html"; it restarts at 1 on each use, so earlier copies with the
                ' same number are overwritten.
                Dim percorsoHtml = System.IO.Path.GetTempPath + "\IT" + i.ToString.PadLeft(11, "0") + ".html"
                File.WriteAllText(percorsoHtml, ritorno)
                Dim r As String = HTMLtoPDF(ritorno)
                If r = "" Then
                    Dim fr As New FrmBrowser()
                    fr.WebBrowser1.DocumentText = ritorno
                    ' ShowDialog blocks, so the next selected file is processed only after this
                    ' window closes; the form is disposed right after.
                    fr.ShowDialog()
                    fr.Dispose()
                Else
                    Process.Start(r)
                End If
            Next
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns Nothing when the file does not exist; otherwise the first block between
    ''' &lt;NomeNodo&gt; and &lt;/NomeNodo&gt; is cut out by CampiCompresiTra and wrapped again in
    ''' the same tags.
    ''' </summary>
    Function DatatableFromXml(ByVal nomefile As String, ByVal NomeNodo As String, ByVal tabella As String) As DataTable
        If Not System.IO.File.Exists(nomefile) Then
            Return Nothing

        Else
            Dim contenuto As String = File.ReadAllText(nomefile)
            Dim contenutoTabella As List(Of String)
            contenutoTabella = mylibreria.CampiCompresiTra(contenuto, "<" & NomeNodo & ">", "</" & NomeNodo & ">")
            Dim reader As System.IO.StringReader = Nothing
            Dim xrd As System.Xml.XmlTextReader = Nothing
            Dim r As String = ""
            ' Only an empty NomeNodo with no matches parses the whole file; any other case reads
            ' element 0, so at least one match is required or the indexing throws.
            If NomeNodo = "" And contenutoTabella.Count = 0 Then
                r = contenuto
            Else
                r = "<" & NomeNodo & ">" & vbCrLf & contenutoTabella(0) & vbCrLf & "</" & NomeNodo & ">"
            End If

            reader = New System.IO.StringReader(r)
            xrd = New System.Xml.XmlTextReader(reader)
            Dim ds As New DataSet
            ds.ReadXml(xrd)
            ' ReadXml infers tables from the element names, and lookup by a name that was not
            ' inferred returns Nothing.
            Return ds.Tables(tabella)
        End If


    End Function

End Class
