' Menu handlers for an invoice reprint form. The XML reader scans every .xml or .p7m file in the
' folder of a chosen file and fills the shared grid griglia with one row per file, holding the
' seller, buyer, date, number and total, or the exception message if the file fails. Other
' handlers show a chosen line of a file, total the article lines of the invoices listed in the
' grid, and produce PDFs by selecting each grid row and calling the reprint handler. The article
' summary and the selection handler take the invoice id from the grid's first cell, so they depend
' on the grid's column layout at that moment.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports ADODB
Imports MySql.Data.MySqlClient
Imports System.Net.Mail
Imports System.Windows.Forms
Imports FatturaElettronica
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient.SqlException
Imports System.Text.Json.Serialization
Imports System.Text.Json

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The chosen file only picks the folder: every matching file in that folder is read, and each
    ''' one adds at most one grid row.
    ''' </summary>
    Private Sub LeggiFatturaElettronicaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' The dialog starts in the current year's subfolder under kk_percorsoradice.
        Dim fe As String = kk_percorsoradice & "\" & "FatturaElettronicaXML" & "\" & Today.Year
        OpenFileDialog1.InitialDirectory = fe
        OpenFileDialog1.Filter = "XML|*.xml;*.p7m"
        OpenFileDialog1.Title = "Seleziona la fattura elettronica"

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim nomefile = OpenFileDialog1.FileName
        ' A cancelled dialog leaves FileName empty, so the grid is left unchanged.
        If nomefile = "" Then Exit Sub

        Dim percorso As String = Path.GetDirectoryName(nomefile)

        Dim documentoXml As String = ""


        griglia.Rows.Clear()

        griglia.Rows.Clear()
        ' Setting ColumnCount to 0 drops the previous columns, so the grid ends up with exactly
        ' the seven columns below; their names are the keys used later in griglia("name", row).
        griglia.ColumnCount = 0
        griglia.Columns.Add("ditta", "Ditta")
        griglia.Columns.Add("Data", "Data")
        griglia.Columns.Add("Numero", "Numero")
        griglia.Columns.Add("Anagrafica", "Anagrafica")
        griglia.Columns.Add("ImportoTotaleDocumento", "ImportoTotaleDocumento")
        griglia.Columns.Add("nomefile", "Nomefile")
        griglia.Columns.Add("errore", "Errore")

        griglia.Columns("ImportoTotaleDocumento").DefaultCellStyle.Alignment =
                  DataGridViewContentAlignment.MiddleRight

        LeggilarghezzaColonne(griglia)

        Cursor = Cursors.WaitCursor

        ' Maximum is the count of all files in the folder, and Value goes up once for every file
        ' in the same loop, including skipped ones, so the bar ends full.
        ProgressBar1.Maximum = New DirectoryInfo(percorso).GetFiles().Length
        ProgressBar1.Value = 0

        ' Index of the last filled row: -1 means none yet, so the first Rows.Add gets index 0.
        Dim idriga As Integer = -1
        For Each singoloFile In New DirectoryInfo(percorso).GetFiles(
            )
            ProgressBar1.Value += 1
            If singoloFile.Extension = ".xml" Or singoloFile.Extension = ".p7m" Then
                Try
                    ' When XmlDaP7m returns an empty string, the file is skipped without adding a
                    ' row.
                    documentoXml = XmlDaP7m(singoloFile.FullName)
                    If documentoXml <> "" Then
                        ' The same temporary file is overwritten for each document read.
                        File.WriteAllText(My.Application.Info.DirectoryPath & "\assets\xmltemp.xml", documentoXml)
                        Dim xmlDoc As New Xml.XmlDocument()
                        xmlDoc.LoadXml(documentoXml)
                        Dim dittaNodoXpath As String = ""
                        Dim indicenodo As Integer = 0

                        ' The path is matched relative to each of the first six top-level nodes,
                        ' because the root element may come after other nodes such as the XML
                        ' declaration. An index past the last node gives Nothing, and the Try
                        ' swallows the resulting exception.
                        For index = 0 To 5
                            dittaNodoXpath = "FatturaElettronicaHeader/CedentePrestatore/DatiAnagrafici/Anagrafica"
                            Try
                                Dim nodo As Xml.XmlElement = xmlDoc.ChildNodes(index).SelectNodes(dittaNodoXpath)(0)
                                If Not IsNothing(nodo) Then
                                    indicenodo = index
                                    Exit For
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        dittaNodoXpath = "FatturaElettronicaBody/DatiGenerali/DatiGeneraliDocumento"
                        Dim nodi As Xml.XmlNodeList = xmlDoc.ChildNodes(indicenodo).SelectNodes(dittaNodoXpath)

                        ' Each section repeats this search over indexes 0 to 5. In loops without
                        ' their own Try, running past the existing nodes throws, and the outer
                        ' Catch turns the file into an error row.
                        For index = 0 To 5
                            nodi = xmlDoc.ChildNodes(index).SelectNodes(dittaNodoXpath)
                            If Not IsNothing(nodi) AndAlso nodi.Count > 0 Then Exit For
                        Next
                        ' The date is shown in the current culture's short format. A missing or
                        ' unparsable value throws, so the file becomes an error row.
                        Dim Data As String = CDate(ValoreElementoNodoXml(nodi(0), "Data")).ToShortDateString
                        Dim Numero As String = ValoreElementoNodoXml(nodi(0), "Numero")
                        Dim ImportoTotaleDocumento As Decimal = CdblX(ValoreElementoNodoXml(nodi(0), "ImportoTotaleDocumento"))


                        dittaNodoXpath = "FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici"
                        nodi = xmlDoc.ChildNodes(indicenodo).SelectNodes(dittaNodoXpath)
                        For index = 0 To 5
                            nodi = xmlDoc.ChildNodes(index).SelectNodes(dittaNodoXpath)
                            If Not IsNothing(nodi) AndAlso nodi.Count > 0 Then Exit For
                        Next
                        Dim Codicefiscale1 As String = ValoreElementoNodoXml(nodi(0), "CodiceFiscale")

                        'PERSONA FISICA

                        dittaNodoXpath = "FatturaElettronicaHeader/CedentePrestatore/DatiAnagrafici/Anagrafica"
                        ' Seller (CedentePrestatore) names: these feed the ditta column.
                        nodi = xmlDoc.ChildNodes(indicenodo).SelectNodes(dittaNodoXpath)
                        For index = 0 To 5
                            nodi = xmlDoc.ChildNodes(index).SelectNodes(dittaNodoXpath)
                            If Not IsNothing(nodi) AndAlso nodi.Count > 0 Then Exit For
                        Next
                        Dim Nome1 As String = ValoreElementoNodoXml(nodi(0), "Nome")
                        Dim Cognome1 As String = ValoreElementoNodoXml(nodi(0), "Cognome")
                        Dim Denominazione1 As String = ValoreElementoNodoXml(nodi(0), "Denominazione")


                        ' Buyer (CessionarioCommittente) names: these feed the Anagrafica column.
                        dittaNodoXpath = "FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici/Anagrafica"
                        nodi = xmlDoc.ChildNodes(indicenodo).SelectNodes(dittaNodoXpath)
                        For index = 0 To 5
                            nodi = xmlDoc.ChildNodes(index).SelectNodes(dittaNodoXpath)
                            If Not IsNothing(nodi) AndAlso nodi.Count > 0 Then Exit For
                        Next
                        Dim Nome2 As String = ValoreElementoNodoXml(nodi(0), "Nome")
                        Dim Cognome2 As String = ValoreElementoNodoXml(nodi(0), "Cognome")
                        Dim Denominazione2 As String = ValoreElementoNodoXml(nodi(0), "Denominazione")


                        dittaNodoXpath = "FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici/IdFiscaleIVA"
                        nodi = xmlDoc.ChildNodes(indicenodo).SelectNodes(dittaNodoXpath)
                        ' This search has its own Try, so running past the existing nodes does not
                        ' abort the file.
                        For index = 0 To 5
                            Try
                                nodi = xmlDoc.ChildNodes(index).SelectNodes(dittaNodoXpath)
                                If Not IsNothing(nodi) AndAlso nodi.Count > 0 Then Exit For
                            Catch ex As Exception
                            End Try
                        Next
                        Dim IdCodice As String = ValoreElementoNodoXml(nodi(0), "IdCodice")
                        Dim IdPaese As String = ValoreElementoNodoXml(nodi(0), "IdPaese")

                        dittaNodoXpath = "FatturaElettronicaHeader/CessionarioCommittente/Sede"
                        nodi = xmlDoc.ChildNodes(indicenodo).SelectNodes(dittaNodoXpath)
                        For index = 0 To 5
                            nodi = xmlDoc.ChildNodes(index).SelectNodes(dittaNodoXpath)
                            If Not IsNothing(nodi) AndAlso nodi.Count > 0 Then Exit For
                        Next
                        Dim Indirizzo As String = ValoreElementoNodoXml(nodi(0), "Indirizzo")
                        Dim NumeroCivico As String = ValoreElementoNodoXml(nodi(0), "NumeroCivico")
                        Dim CAP As String = ValoreElementoNodoXml(nodi(0), "CAP")
                        Dim Comune As String = ValoreElementoNodoXml(nodi(0), "Comune")
                        Dim Provincia As String = ValoreElementoNodoXml(nodi(0), "Provincia")
                        Dim Nazione As String = ValoreElementoNodoXml(nodi(0), "Nazione")

                        ' DatiRiepilogo can repeat. Each block adds one entry to every list below,
                        ' so the same index in all five lists refers to the same block.
                        dittaNodoXpath = "FatturaElettronicaBody/DatiBeniServizi/DatiRiepilogo"
                        nodi = xmlDoc.ChildNodes(indicenodo).SelectNodes(dittaNodoXpath)
                        For index = 0 To 5
                            nodi = xmlDoc.ChildNodes(index).SelectNodes(dittaNodoXpath)
                            If Not IsNothing(nodi) AndAlso nodi.Count > 0 Then Exit For
                        Next
                        Dim aliquote As New List(Of Integer)
                        Dim Imponibili As New List(Of Decimal)
                        Dim imposte As New List(Of Decimal)
                        Dim nature As New List(Of String)
                        Dim riferimentinormativi As New List(Of String)
                        For Each singoloelemento As Xml.XmlElement In nodi
                            ' The rate goes into a List(Of Integer), so a fractional rate is
                            ' rounded to a whole number.
                            aliquote.Add(CdblX(ValoreElementoNodoXml(singoloelemento, "AliquotaIVA")))
                            Imponibili.Add(CdblX(ValoreElementoNodoXml(singoloelemento, "ImponibileImporto")))
                            imposte.Add(CdblX(ValoreElementoNodoXml(singoloelemento, "Imposta")))
                            nature.Add(ValoreElementoNodoXml(singoloelemento, "Natura"))
                            riferimentinormativi.Add(ValoreElementoNodoXml(singoloelemento, "RiferimentoNormativo"))
                        Next

                        idriga = idriga + 1
                        griglia.Rows.Add()
                        griglia("Data", idriga).Value = Data
                        griglia("Numero", idriga).Value = Numero
                        ' The parts are joined with a space only after a non-blank Denominazione
                        ' or Cognome. For example, Denominazione "", Cognome "B" and Nome "C" give
                        ' "B C".
                        griglia("ditta", idriga).Value =
                            Denominazione1.Trim & IIf(Denominazione1.Trim <> "", " ", "") & Cognome1 & IIf(Cognome1.Trim <> "", " ", "") & Nome1
                        griglia("Anagrafica", idriga).Value =
                            Denominazione2.Trim & IIf(Denominazione2.Trim <> "", " ", "") & Cognome2 & IIf(Cognome2.Trim <> "", " ", "") & Nome2
                        ' A value of 1234.5 is shown as 1,234.50, using the current culture's
                        ' separators; at least two decimals are always printed.
                        griglia("ImportoTotaleDocumento", idriga).Value = Format(ImportoTotaleDocumento, "#,##0.#0")
                        ' Successful rows store the full path, while error rows store only the
                        ' file name.
                        griglia("nomefile", idriga).Value = singoloFile.FullName

                    End If
                Catch ex As Exception
                    ' Any failure while reading a file adds a row holding only the name and the
                    ' message, so the scan carries on with the next file.
                    idriga = idriga + 1
                    griglia.Rows.Add()
                    griglia("nomefile", idriga).Value = singoloFile.Name
                    griglia("errore", idriga).Value = ex.Message
                End Try
            End If

        Next

        Cursor = Cursors.Default
        ' Still -1 when no file produced a row, which includes files skipped because XmlDaP7m
        ' returned an empty string.
        If idriga = -1 Then
            MsgBox("Nessun file XML da elaboraare. Copiare i file XML nella sottocartella 'filexml'",
                   MsgBoxStyle.Information)
            Exit Sub
        End If
        MsgBox("Operazione completata", MsgBoxStyle.Information)

    End Sub

    Private Sub SitoWebDiControlloToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Process.Start("http://sdi.fatturapa.gov.it/SdI2FatturaPAWeb/AccediAlServizioAction.do?pagina=controlla_fattura")
    End Sub

    ''' <summary>
    ''' Shows lines of a chosen file by number, prompting again and again until 0 is entered.
    ''' </summary>
    Private Sub LeggiRigaNToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim dirnome = kk_percorsoradice & "\" & "FatturaElettronicaXML"

        OpenFileDialog1.InitialDirectory = dirnome
        OpenFileDialog1.Filter = "XML|*.xml"
        OpenFileDialog1.Title = "Seleziona la fattura elettronica"

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        Dim nomefile = OpenFileDialog1.FileName
        If nomefile = "" Then Exit Sub

        Dim righe() As String = File.ReadAllLines(nomefile)
        Dim nr As Integer = 1
        While nr > 0
            ' Line numbers start at 1, so line n is righe(n-1). A number above the line count is
            ' ignored and the prompt repeats.
            nr = CdblX(InputBox("Numero riga da leggere sul file " & nomefile & " (" & righe.Length & ")"))
            If nr = 0 Then Exit Sub
            If nr <= righe.Length Then
                MsgBox("Riga n. " & nr & vbCrLf & righe(nr - 1), MsgBoxStyle.Information)
            End If
        End While

    End Sub

    ''' <summary>
    ''' Totals article lines, grouped by article, over every invoice whose id is in the first cell
    ''' of a grid row, and shows the result in a modal FrmElenco.
    ''' </summary>
    Private Sub RiepilogoArticoliDeiDocumentiToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim r1 As New ADODB.Recordset
        Dim frm As New FrmElenco
        With frm.griglia

            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("idpos", "idpos")

            .Columns.Add("codice", "codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("Quantità", "Quantità")
            .Columns.Add("Costo", "Costo")
            .Columns.Add("Prezzo U.", "Prezzo U.")
            .Columns.Add("Prezzo tot.", "Prezzo tot.")
            .Columns.Add("aliquota", "Codice iva")

            .Columns("idpos").Visible = False
            .Columns("Quantità").DefaultCellStyle.Alignment =
                      DataGridViewContentAlignment.MiddleRight

            .Columns("Costo").DefaultCellStyle.Alignment =
                            DataGridViewContentAlignment.MiddleRight

            .Columns("Prezzo U.").DefaultCellStyle.Alignment =
                                  DataGridViewContentAlignment.MiddleRight

            .Columns("Prezzo tot.").DefaultCellStyle.Alignment =
                                  DataGridViewContentAlignment.MiddleRight

            .Columns("aliquota").DefaultCellStyle.Alignment =
                                  DataGridViewContentAlignment.MiddleRight

        End With

        frm.griglia.ReadOnly = True
        frm.griglia.SelectionMode = DataGridViewSelectionMode.CellSelect

        Dim sql As String

        ' tq sums the quantity for each group. tp sums quantity × unit price × (1 - sconto/100)
        ' for each of the four discounts; for example, quantity 2, price 10 and sconto1 = 10 give
        ' 18. Only lines with a positive quantity count.
        sql = "select dettaglioaprezziivaesclusa,fatturearticoli.codice,fatturearticoli.descrizione,magazz.costo,costo,aliquota,um,Prezzo_unitario,sum(quantità) as tq,sum(quantità*Prezzo_unitario*(1-fatturearticoli.sconto1/100)*(1-fatturearticoli.sconto2/100)*(1-fatturearticoli.sconto3/100)*(1-fatturearticoli.sconto4/100)) as tp from (Fatturearticoli "
        sql &= " inner join fatturedati on fatturearticoli.numrecdati=fatturedati.idnumber) "
        sql &= " left join magazz on fatturearticoli.idarticolo=magazz.id "
        ' "where true" lets every following filter begin with "and".
        sql &= " where true "
        sql &= " and  quantità>0 "
        ' A zero or non-numeric Codiceiva adds no VAT-code filter.
        If CdblX(Codiceiva.Text) <> 0 Then
            sql &= " and aliquota=" & CdblX(Codiceiva.Text)
        End If
        sql &= " and  fatturedati.idnumber in ("

        For Each ww As DataGridViewRow In griglia.Rows
            If CdblX(ww.Cells(0).Value) <> 0 Then
                ' A comma is added before each id except the first, which is detected by the text
                ' still ending with "(".
                sql &= IIf(sql.EndsWith("("), "", ",") & CdblX(ww.Cells(0).Value)
            End If
        Next
        sql &= ")"

        sql &= " group by dettaglioaprezziivaesclusa,fatturearticoli.codice,fatturearticoli.descrizione,um,magazz.costo,aliquota"
        sql &= " order by descrizione"

        r1.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' This needs a current row and a column named idnumber in griglia.
        frm.IdFattura = griglia.CurrentRow.Cells("idnumber").Value

        Dim conta As Integer = -1

        Dim totprezzo As Decimal
        Dim totCosto As Decimal = 0
        With r1
            Do Until .EOF
                conta = conta + 1

                Dim totaleRiga As Decimal
                frm.griglia.Rows.Add()
                frm.griglia("codice", conta).Value = .Fields("codice").Value
                frm.griglia("descrizione", conta).Value = .Fields("Descrizione").Value
                frm.griglia("um", conta).Value = .Fields("UM").Value
                frm.griglia("Quantità", conta).Value = .Fields("tq").Value
                ' A null cost is shown as 0.
                frm.griglia("Costo", conta).Value = Format(Nulloto0(.Fields("costo").Value), SFormato)
                frm.griglia("Prezzo U.", conta).Value = Format(.Fields("prezzo_unitario").Value, SFormato)
                frm.griglia("Prezzo tot.", conta).Value = Format(.Fields("tp").Value, SFormato)
                frm.griglia("aliquota", conta).Value = .Fields("aliquota").Value
                totaleRiga = Nulloto0(.Fields("tp").Value)
                totprezzo += totaleRiga
                ' Cost total = unit cost × summed quantity for each group, with a null cost
                ' counting as 0.
                totCosto = totCosto + Nulloto0(.Fields("costo").Value) * .Fields("tq").Value

                .MoveNext()
            Loop
        End With
        ' One extra row at the end holds only the price and cost totals.
        conta = conta + 1
        frm.griglia.Rows.Add()
        frm.griglia("Prezzo tot.", conta).Value = Format(totprezzo, SFormato)
        frm.griglia("Costo", conta).Value = Format(totCosto, SFormato)

        r1.Close()

        frm.ShowDialog()

        ' The form is disposed only after its modal dialog closes.
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Makes each row current in turn and runs the reprint handler on it with flagDaCreaPDF set.
    ''' The flag is reset after every call, so a normal reprint does not see it.
    ''' </summary>
    Private Sub CreaPDFDocumentiSulDesktopToolStripMenuItem_Click(sender As Object, e As EventArgs)
        For nr = 0 To griglia.RowCount - 1

            ' The current cell is set in column 3, which moves the current row.
            griglia.CurrentCell = griglia.Rows(nr).Cells(3)
            ' Lets pending UI messages run before the reprint starts.
            Application.DoEvents()
            flagDaCreaPDF = True
            btn_ristampa_Click(sender, e)
            flagDaCreaPDF = False
        Next
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub


    Private Sub griglia_RowStateChanged(sender As Object, e As DataGridViewRowStateChangedEventArgs)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Keeps idfattura equal to the first cell of the current row, shown as a number.
    ''' </summary>
    Private Sub griglia_SelectionChanged(sender As Object, e As EventArgs)
        ' Cleared first, so the box stays empty when there is no current row.
        idfattura.Text = ""

        If Not IsNothing(griglia.CurrentRow) Then
            idfattura.Text = CdblX(griglia.CurrentRow.Cells(0).Value)
        End If
    End Sub

End Class
