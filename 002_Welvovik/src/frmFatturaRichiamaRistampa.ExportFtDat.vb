' Builds a fixed-width ft.dat export from the electronic-invoice XML files in the desktop folder
' fatturaelettronicaxml, imports invoices, customers, payment terms and VAT rates from an Access
' archive into the application's database through Conn, and handles several menu actions of the
' invoice form. The export loads each .xml file into an XmlDocument and reads header, customer and
' VAT-summary values through ValoreElementoNodoXml. It appends three text lines per file to one
' string, which is written to disk once at the end. The import opens the Access file named in
' Parametri and replaces pagamento and tab_iva. It then copies the customers referenced by
' invoices in the dalladata–alladata range and rebuilds fatturedati and fatturearticoli for that
' range before refreshing the grid with RiempiGriglia.
Imports OrdercardLibrary
Imports MySql.Data.MySqlClient
Imports Word = Microsoft.Office.Interop.Word
Imports Welvovik.TestoG
Imports System.Drawing.Printing
Imports System.Web.UI.WebControls
Imports System.ComponentModel.DataAnnotations
Imports System.Data.SqlClient
Imports DataGridViewAutoFilter
Imports System.Xml
Imports FatturaElettronica
Imports System.Data.Entity.Infrastructure.Design.Executor
Imports It.FattureInCloud

Imports Elreren
Imports itext.barcodes
Imports itext.kernel.pdf
Imports itext.layout.element

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Despite its name, PathFile holds the text content of ft.dat, not a path. Only files whose
    ''' extension is exactly ".xml" are read, and each one adds a summary line, an "AAAAAA" customer
    ''' line and a "BBBBBB" line.
    ''' </summary>
    Private Sub TabellaCodiciPagamentoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim PAthDefault As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\fatturaelettronicaxml"
        Dim PathFile As String = ""

        ' The header line is "******" plus today's short date plus fixed padding, written once
        ' before any file is processed.
        PathFile &= "******" & Today.ToShortDateString & "                                                                                                                "
        PathFile &= vbCrLf
        Dim di As IO.DirectoryInfo
        Dim xFile As IO.FileInfo
        di = New IO.DirectoryInfo(PAthDefault)
        For Each xFile In di.GetFiles()
            If xFile.Extension = ".xml" Then
                Dim tbAppoggio As ADODB.Recordset
                tbAppoggio = New ADODB.Recordset


                Me.Cursor = Cursors.WaitCursor
                Dim xdoc As New XmlDocument()

                xdoc.Load(xFile.FullName)
                Dim xmlnode As XmlNodeList
                Dim XmlString As String = ""
                XmlString = "FatturaElettronicaBody/DatiGenerali/DatiGeneraliDocumento"
                xmlnode = xdoc.ChildNodes(0).SelectNodes(XmlString)
                ' The relative path is tried against each of the first six top-level children,
                ' such as an XML declaration followed by the root element. The loop stops at the
                ' first child that yields at least one node. If none matches, xmlnode keeps the
                ' last result probed.
                For x = 0 To 5
                    xmlnode = xdoc.ChildNodes(x).SelectNodes(XmlString)
                    If IsNothing(xmlnode) = False Then
                        If xmlnode.Count > 0 Then
                            Exit For
                        End If
                    End If
                Next
                ' The Data element is parsed with CDate and re-rendered as a short date, so the
                ' output follows the current culture's date format rather than the XML's.
                Dim Data As String = CDate(ValoreElementoNodoXml(xmlnode.Item(0), "Data")).ToShortDateString

                Dim Numero As String = ValoreElementoNodoXml(xmlnode.Item(0), "Numero")
                Dim totale As Decimal = CdblX(ValoreElementoNodoXml(xmlnode.Item(0), "ImportoTotaleDocumento"))
                XmlString = "FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici"
                xmlnode = xdoc.ChildNodes(0).SelectNodes(XmlString)
                For x = 0 To 5
                    xmlnode = xdoc.ChildNodes(x).SelectNodes(XmlString)
                    If IsNothing(xmlnode) = False Then
                        If xmlnode.Count > 0 Then
                            Exit For
                        End If
                    End If
                Next
                Dim ClienteCodiceFiscale As String = ValoreElementoNodoXml(xmlnode.Item(0), "CodiceFiscale")

                XmlString = "FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici/Anagrafica"
                xmlnode = xdoc.ChildNodes(0).SelectNodes(XmlString)
                For x = 0 To 5
                    xmlnode = xdoc.ChildNodes(x).SelectNodes(XmlString)
                    If IsNothing(xmlnode) = False Then
                        If xmlnode.Count > 0 Then
                            Exit For
                        End If
                    End If
                Next
                Dim Nome As String = ValoreElementoNodoXml(xmlnode.Item(0), "Nome")
                Dim Cognome As String = ValoreElementoNodoXml(xmlnode.Item(0), "Cognome")
                Dim Denominazione As String = ValoreElementoNodoXml(xmlnode.Item(0), "Denominazione")

                XmlString = "FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici/IdFiscaleIVA"
                xmlnode = xdoc.ChildNodes(0).SelectNodes(XmlString)
                For x = 0 To 5
                    ' Only this search wraps each probe in Try, so an exception raised while
                    ' probing one child is swallowed and the next index is tried.
                    Try
                        xmlnode = xdoc.ChildNodes(x).SelectNodes(XmlString)
                        If IsNothing(xmlnode) = False Then
                            If xmlnode.Count > 0 Then
                                Exit For
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                Next
                Dim IdCodice As String = ValoreElementoNodoXml(xmlnode.Item(0), "IdCodice")
                Dim IdPaese As String = ValoreElementoNodoXml(xmlnode.Item(0), "IdPaese")

                XmlString = "FatturaElettronicaHeader/CessionarioCommittente/Sede"
                xmlnode = xdoc.ChildNodes(0).SelectNodes(XmlString)
                For x = 0 To 5
                    xmlnode = xdoc.ChildNodes(x).SelectNodes(XmlString)
                    If IsNothing(xmlnode) = False Then
                        If xmlnode.Count > 0 Then
                            Exit For
                        End If
                    End If
                Next
                Dim Indirizzo As String = ValoreElementoNodoXml(xmlnode.Item(0), "Indirizzo")
                Dim NumeroCivico As String = ValoreElementoNodoXml(xmlnode.Item(0), "NumeroCivico")
                Dim CAP As String = ValoreElementoNodoXml(xmlnode.Item(0), "CAP")
                Dim Comune As String = ValoreElementoNodoXml(xmlnode.Item(0), "Comune")
                Dim Provincia As String = ValoreElementoNodoXml(xmlnode.Item(0), "Provincia")
                Dim Nazione As String = ValoreElementoNodoXml(xmlnode.Item(0), "Nazione")


                XmlString = "FatturaElettronicaBody/DatiBeniServizi/DatiRiepilogo"
                xmlnode = xdoc.ChildNodes(0).SelectNodes(XmlString)
                For x = 0 To 5
                    xmlnode = xdoc.ChildNodes(x).SelectNodes(XmlString)
                    If IsNothing(xmlnode) = False Then
                        If xmlnode.Count > 0 Then
                            Exit For
                        End If
                    End If
                Next
                ' These five lists are filled in parallel, one entry per DatiRiepilogo node, so
                ' index k refers to the same VAT block in every list.
                Dim Iva As New List(Of Integer)
                Dim nettoiva As New List(Of Decimal)
                Dim impostaiva As New List(Of Decimal)
                Dim Natura As New List(Of String)
                Dim RiferimentoNormativo As New List(Of String)
                For Each NODO As XmlElement In xmlnode
                    ' CInt rounds halves to even, so a rate of 5.5 becomes 6 and 4.5 becomes 4,
                    ' while 22.00 becomes 22.
                    Iva.Add(CInt(CdblX(ValoreElementoNodoXml(NODO, "AliquotaIVA"))))
                    nettoiva.Add(CdblX(ValoreElementoNodoXml(NODO, "ImponibileImporto")))
                    impostaiva.Add(CdblX(ValoreElementoNodoXml(NODO, "Imposta")))
                    Natura.Add(ValoreElementoNodoXml(NODO, "Natura"))
                    RiferimentoNormativo.Add(ValoreElementoNodoXml(NODO, "RiferimentoNormativo"))
                Next
                ' The invoice number is passed to giust with "0" and width 6, then to Tagliatesto
                ' with 6, so the field is meant to occupy six characters.
                PathFile &= Tagliatesto(giust(Numero, "0", 6), 6)
                PathFile &= Data
                ' Partita 
                PathFile &= "0000    "
                ' Each VAT block fills a 3-character rate slot, and the following loop pads up to
                ' four slots. With two blocks, k runs 3 to 4 and adds two blank slots. With five
                ' or more blocks the padding loop does not run, and the line gets longer.
                For k = 0 To Iva.Count - 1
                    PathFile &= giust(Iva(k), " ", 3)
                Next
                For k = Iva.Count + 1 To 4
                    PathFile &= "   "
                Next
                Dim imposta As Decimal = 0
                For k = 0 To impostaiva.Count - 1
                    ' Format "0.#0" always keeps at least two decimals: 12.5 gives "12.50" and
                    ' 1234.567 gives "1234.57". The separator comes from the current culture.
                    ' While writing the slots, the tax amounts are also summed into imposta for
                    ' the total field further on.
                    PathFile &= giust(Format(impostaiva(k), "0.#0"), "0", 13)
                    imposta += impostaiva(k)
                Next
                For k = impostaiva.Count + 1 To 4
                    PathFile &= StrDup(13, "0")
                Next

                ' One extra 13-character zero field follows the four tax slots. The taxable slots
                ' below are followed by the same filler.
                PathFile &= StrDup(13, "0")
                Dim imponibile As Decimal = 0
                For k = 0 To nettoiva.Count - 1
                    PathFile &= giust(Format(nettoiva(k), "0.#0"), "0", 13)
                    imponibile += nettoiva(k)
                Next
                For k = nettoiva.Count + 1 To 4
                    PathFile &= StrDup(13, "0")
                Next
                PathFile &= StrDup(13, "0")
                ' The summed taxable amount and the summed tax come from the per-block loops
                ' above, not from the XML. The document total from ImportoTotaleDocumento is
                ' written separately a few fields later.
                PathFile &= giust(Format(imponibile, "0.#0"), "0", 13)
                PathFile &= giust(Format(imposta, "0.#0"), "0", 13)
                PathFile &= "                                                                              "
                PathFile &= giust(Format(0, "0.#0"), "0", 13)
                PathFile &= giust(Format(totale, "0.#0"), "0", 13)
                PathFile &= "                                            "
                PathFile &= giust(Format(0, "0.#0"), "0", 13)
                PathFile &= "                                                                            "
                PathFile &= "N"
                PathFile &= vbCrLf

                PathFile &= "AAAAAA"
                ' The name field joins Denominazione, Cognome and Nome, adding a space after each
                ' non-blank part. With Cognome "AB" and Nome "CD" it gives "AB CD". With only
                ' Denominazione "XYZ" it gives "XYZ " with a trailing space, and the result is
                ' limited to 30 characters by Tagliatesto.
                PathFile &= Tagliatesto(CStr(Denominazione.Trim & IIf(Denominazione.Trim <> "", " ", "") & Cognome & IIf(Cognome.Trim <> "", " ", "") & Nome), 30)
                PathFile &= Tagliatesto(IdCodice, 11)
                PathFile &= Tagliatesto(ClienteCodiceFiscale, 16)
                PathFile &= Tagliatesto(Indirizzo & " " & NumeroCivico, 30)
                PathFile &= Tagliatesto(Comune, 25)
                PathFile &= Tagliatesto(CAP, 5)
                PathFile &= Tagliatesto(Provincia, 2)

                PathFile &= "                                                                                                                                                                                                                                     "
                PathFile &= vbCrLf
                PathFile &= "BBBBBB"
                ' The constant 9-character code is repeated once per VAT block and padded with
                ' blanks to four slots, in the same way as the rate slots.
                For k = 0 To nettoiva.Count - 1
                    PathFile &= "800050001"
                Next
                For k = nettoiva.Count + 1 To 4
                    PathFile &= StrDup(9, " ")
                Next
                PathFile &= "                                                    "
                For k = 0 To Iva.Count - 1
                    PathFile &= giust(Iva(k), " ", 3)
                Next
                For k = Iva.Count + 1 To 4
                    PathFile &= "   "
                Next

                PathFile &= "          "

                ' Taxable amounts are written here per block, without summing, and padded with
                ' zero fields to four slots.
                For k = 0 To nettoiva.Count - 1
                    PathFile &= giust(Format(nettoiva(k), "0.#0"), "0", 13)
                Next
                For k = nettoiva.Count + 1 To 4
                    PathFile &= StrDup(13, "0")
                Next
                PathFile &= "000000000000000000000000000000000000000000000000000000000000000000000000000000"
                PathFile &= "21 "
                PathFile &= Data
                PathFile &= "                    "
                PathFile &= vbCrLf
            End If
        Next
        ' The whole text is written in one call after every file is processed, replacing any
        ' existing ft.dat in the same folder. A failure on any XML file stops the method before
        ' anything is written.
        IO.File.WriteAllText(PAthDefault & "\ft.dat", PathFile)

        Me.Cursor = Cursors.Default
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub
    ''' <summary>
    ''' Opens the menu form modally and disposes it once it closes. The handler below does the same.
    ''' </summary>
    Private Sub MenuToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim S As New frmmenu
        S.ShowDialog()
        S.Dispose()
    End Sub

    Private Sub MenuToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Dim S As New frmmenu
        S.ShowDialog()
        S.Dispose()
    End Sub

    Private Sub ParametriToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Dim S As New frmLogin1
        S.ShowDialog()
        S.Dispose()
        ' FrmParametri opens only when the login dialog has set LoginSucceeded to True.
        If LoginSucceeded = False Then Exit Sub
        Dim N As New FrmParametri
        N.ShowDialog()
        N.Dispose()
    End Sub


    ''' <summary>
    ''' Requires a non-empty archive path in Parametri that points to an existing file; otherwise it
    ''' returns without touching either database. Date boxes that are not valid dates are first
    ''' passed through pdata.
    ''' </summary>
    Private Sub ImportVisualplaningToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim file_ As ADODB.Recordset = New ADODB.Recordset
        Dim rs1 As ADODB.Recordset = New ADODB.Recordset
        Dim acc1 As ADODB.Recordset = New ADODB.Recordset
        Dim art1 As ADODB.Recordset = New ADODB.Recordset
        Dim det1 As ADODB.Recordset = New ADODB.Recordset
        Dim cn1 As New ADODB.Connection
        If Parametri!filearchiviovisualplaning = "" Then Exit Sub
        If Not IO.File.Exists(Parametri!filearchiviovisualplaning) Then Exit Sub
        If IsDate(dalladata.Text) = False Then dalladata.Text = pdata(dalladata.Text)
        If IsDate(alladata.Text) = False Then alladata.Text = pdata(alladata.Text)
        ' The Access archive is opened through the ACE OLEDB provider. Its queries use Access
        ' syntax (top 1, datevalue), while those sent through Conn use limit and str_to_date.
        cn1.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" &
            "Data Source=" & Parametri!filearchiviovisualplaning & ";Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;Persist Security Info=False;"


        ' The connection is opened before Try, so the Finally block that closes it runs only once
        ' opening has succeeded.
        cn1.Open()
        Try
        Dim Sql As String = ""
        ' When no start date is usable, both bounds are set to the latest datadoc in the archive,
        ' so only that day's invoices are imported.
        If IsDate(dalladata.Text) = False Then
            Sql = ""
            Sql &= "select top 1 * from fatture where true"
            Sql &= " order by datadoc desc"
            det1.Open(Sql, cn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If det1.BOF = False Then
                dalladata.Text = det1!datadoc
                alladata.Text = det1!datadoc
            End If
            det1.Close()
        End If
        ' The local pagamento table is emptied and refilled row by row. RecordVuotoMysql creates
        ' an empty local row, and CopiaRecordMySql fills it from the source row with the same id.
        ' tab_iva is handled the same way.
        Conn.Execute("delete from pagamento")
        Sql = ""
        Sql &= "Select * from pagamento"
        art1.Open(Sql, cn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        det1.Open("Select  * from pagamento limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim IdTabella As Long = 0
        Do Until art1.EOF = True
            IdTabella = 0
            ' Aggiuta Nuovo Record Tabella Principale
            IdTabella = RecordVuotoMysql("pagamento", Conn, "id", 0)
            CopiaRecordMySql("pagamento", "pagamento", cn1, "id", art1.Fields("id").Value, IdTabella, "id", Conn)
            art1.MoveNext()
        Loop
        det1.Close()
        art1.Close()
        Conn.Execute("delete from tab_iva")
        Sql = ""
        Sql &= "Select * from tab_iva"
        art1.Open(Sql, cn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        det1.Open("Select   * from tab_iva limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until art1.EOF = True
            IdTabella = 0
            ' Aggiuta Nuovo Record Tabella Principale
            IdTabella = RecordVuotoMysql("tab_iva", Conn, "id", 0)
            CopiaRecordMySql("tab_iva", "tab_iva", cn1, "id", art1.Fields("id").Value, IdTabella, "id", Conn)
            art1.MoveNext()
        Loop
        art1.Close()
        det1.Close()
        ' Only customers whose id appears in the filtered fatture rows are brought in, using the
        ' same date bounds as the invoice query.
        Sql = ""
        Sql &= "Select * from clienti"
        Sql &= " where id in ("
        Sql &= "select idcliente from fatture where true"
        If IsDate(dalladata.Text) = True Then Sql &= " and fatture.datadoc >= datevalue('" & dalladata.Text & "') "
        If IsDate(alladata.Text) = True Then Sql &= " and fatture.datadoc <= datevalue('" & alladata.Text & "') "
        Sql &= ")"
        art1.Open(Sql, cn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ProgressBar1.Value = 0
        ' With n rows, Maximum is n+1 and the final Value is n, so the increments stay within
        ' range, including when the set is empty.
        ProgressBar1.Maximum = art1.RecordCount + 1
        Do Until art1.EOF = True
            ProgressBar1.Value += 1
            ' A local customer is matched on codice equal to the source id. If none exists, a new
            ' empty row is created; otherwise the existing row is overwritten.
            det1.Open("Select * from clienti where codice=" & art1!id.Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim Id_Clienti As Long = 0
            If det1.BOF = True Then
                Id_Clienti = RecordVuotoMysql("clienti", Conn, "id", 0)
            Else
                Id_Clienti = det1!id.Value
            End If
            CopiaRecordMySql("clienti", "clienti", cn1, "id", art1.Fields("id").Value, Id_Clienti, "id", Conn)
            Sql = ""
            ' After the copy, codice is set to the source id so the next import finds the same
            ' row. ragione2 is cleared and citta is taken from the source field città.
            Sql &= ",codice=" & art1!id.Value
            Sql &= ",ragione2=''"
            Sql &= ",citta='" & Rp(art1!città.Value) & "'"
            Conn.Execute("update clienti set " & Sql.Substring(1) & " where id=" & Id_Clienti)
            det1.Close()
            art1.MoveNext()
        Loop
        art1.Close()
        Sql = ""
        ' Local invoice headers in the date range are deleted before reinserting, so repeating an
        ' import for the same range replaces those rows rather than duplicating them.
        Sql &= "delete from fatturedati where true"
        If IsDate(dalladata.Text) = True Then Sql &= " and fatturedati.datadoc >= " & str_to_date(dalladata.Text)
        If IsDate(alladata.Text) = True Then Sql &= " and fatturedati.datadoc <= " & str_to_date(alladata.Text)
        Conn.Execute(Sql)
        Sql = ""
        Sql &= "Select * from fatture where true"
        ' Only invoices whose tipodocumento is IMMEDIATA or DIFFERITA are imported.
        Sql &= " and tipodocumento in ('IMMEDIATA','DIFFERITA')"
        If IsDate(dalladata.Text) = True Then Sql &= " and fatture.datadoc >= datevalue('" & dalladata.Text & "') "
        If IsDate(alladata.Text) = True Then Sql &= " and fatture.datadoc <= datevalue('" & alladata.Text & "') "
        rs1.Open(Sql, cn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim conteggio As Integer = 0
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = rs1.RecordCount + 1
        Do Until rs1.EOF = True
            ProgressBar1.Value += 1
            conteggio += 1

            acc1.Open("Select * from fatturedati limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            acc1.AddNew()
            CopiaRecord(rs1, acc1)
            acc1!codcliente = rs1!idcliente.Value
            acc1!tipomovimento = 0
            acc1!Causaletrasporto = rs1!idCausaletrasporto.Value
            acc1!dizione = rs1!dizione.Value
            acc1!nettodapagare = rs1!nettodapagare.Value
            ' A dizione starting with "NOTA", in any letter case, is stored as document type TD04;
            ' every other dizione is stored as TD01.
            If rs1!dizione.Value.ToString.ToUpper Like "NOTA*" Then
                acc1!tipodocumentofe = "TD04"
            Else
                acc1!tipodocumentofe = "TD01"
            End If
            acc1!nfattura_completo = rs1!numdoc.Value
            acc1!importoritenuta = rs1!ritenutadacconto.Value
            acc1!idpagamento = rs1!idpagamento.Value
            ' The source flag is inverted: prices that include VAT give 0, and all other prices
            ' give 1.
            acc1!dettaglioaprezziivaesclusa = IIf(rs1("prezziivainclusa").Value, 0, 1)
            acc1.Update()
            acc1.Close()

            Dim IDacc As Long = 0
            ' The new header's key is taken as the highest idnumber, which holds only if no other
            ' row is inserted into fatturedati between Update and this query.
            IDacc = PrimoCampoPrimoRecord("Select idnumber from fatturedati order by idnumber desc limit 1", Nothing)
            Sql = ""
            Sql &= "Select * from fatturedett where true"
            Sql &= " and idfattura= " & rs1!id.Value
            art1.Open(Sql, cn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until art1.EOF = True
                det1.Open("Select * from fatturearticoli limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                det1.AddNew()
                CopiaRecord(art1, det1)
                ' Each line copied from fatturedett is linked to the new header through
                ' numrecdati. Quantity, second quantity, price and VAT code are mapped from
                ' differently named source columns.
                det1!numrecdati = IDacc
                det1!quantità = art1!quantita.Value
                det1!quantita2 = art1!quantità2.Value
                det1!prezzo_unitario = art1!prezzo.Value
                det1!aliquota = art1!codiceiva.Value
                det1.Update()
                det1.Close()
                art1.MoveNext()
            Loop
            art1.Close()

            rs1.MoveNext()
        Loop
        rs1.Close()
        MsgBox(conteggio & " fattura importate", MsgBoxStyle.Information)
        CurrentPage = 0
        RiempiGriglia()
        Finally
            cn1.Close()
        End Try
    End Sub

    Private Sub VersioneLightToolStripMenuItem_Click(sender As Object, e As EventArgs)
        VersioneLightToolStripMenuItem.Checked = Not VersioneLightToolStripMenuItem.Checked
        ' The checked state is saved as 1 or 0 in parametrigenerali, and the update has no WHERE
        ' clause, so it applies to every row.
        Conn.Execute("update parametrigenerali set solofatturaelettronica=" & IIf(VersioneLightToolStripMenuItem.Checked = True, 1, 0))
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Dim FR As New frmArticoloscarico
        ' TipoOperazioneV_A is set to 1 before the dialog is shown, so it already holds that value
        ' while the dialog runs.
        TipoOperazioneV_A = 1
        FR.ShowDialog()
        FR.Dispose()
    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs)
        Dim A As String
        A = ""
        A = InputBox("")
        ' Only the exact input "fe" shows the electronic-invoice menu item and sets
        ' FatturaElettronicaAbilitata. Any other input, including a cancelled box, changes
        ' nothing.
        If A = "fe" Then
            FatturaElettronicaToolStripMenuItem.Visible = True
            FatturaElettronicaAbilitata = True
        End If
    End Sub
End Class
