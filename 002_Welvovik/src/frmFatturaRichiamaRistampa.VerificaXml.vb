' Checks invoices for formal errors before electronic invoice files are generated, and returns
' True only when none are found and the user agrees to go on. It builds a filtered query on the
' invoice header table and opens one static ADODB recordset over it. For each invoice it re-reads
' the header and the customer, then looks up the movement reason, payment terms, line items and
' VAT codes, reusing a few shared recordsets that must be closed before they are opened again.
' Each problem adds a row to a FrmElenco grid; the counter numcolonna tracks the last row, so any
' value above -1 means errors were found. If there are errors the grid is shown and the function
' returns False; otherwise the user confirms the count of invoices to process.
Imports LormeDor.xmlPA.Ordinativi
Imports System.Runtime.InteropServices
Imports ADODB
Imports FatturaElettronicaXML
Imports System.ServiceModel
Imports Renci.SshNet
Imports MySql.Data.MySqlClient
Imports iText.Layout
Imports iText.Layout.Element
Imports iText.Layout.Properties
Imports Renci.SshNet.Common
Imports System.IO.Compression
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports iText.IO.Image
Imports iText.Kernel.Geom
Imports iText.Kernel.Pdf
Imports iText.Layout.Borders
Imports LormeDor.xmlPA.Interoperabilita
Imports System.IO.Path
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports Elreren
Imports It.FattureInCloud
Imports It.FattureInCloud.Sdk
Imports PdfSharp.Pdf
Imports FatturaElettronica
Imports Org.BouncyCastle.Asn1.Smime
Imports Microsoft.Office.Interop.Word
Imports System.Data.Common
Imports FirmaDigitale
Imports System.Security.Cryptography.Pkcs
Imports System.Text.Encoding
Imports itext.Io.Font.Constants
Imports PdfSharp.Snippets.Font
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports ModuloIVA
Imports LormeDor.xmlPA
Imports TheArtOfDev.HtmlRenderer.Core
Imports Microsoft.ML
Imports NLog
Imports System.Web
Imports It.FattureInCloud.Sdk.Api
Imports It.FattureInCloud.Sdk.Client

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With mySender = "massiva", every invoice that matches the filters is checked and the
    ''' numbering/date sequence checks run. Any other value limits the query to the rows selected in
    ''' griglia. The declared return has no type, but every exit returns a Boolean.
    ''' </summary>
    Private Function verificaxml(mySender As String)

        'Il formato generato è conforme alle specifiche tecniche contenute nel Provvedimento dell’Agenzia delle Entrate del 30 aprile 2018, n. 89757,
        'alle relative Linee Guida e alle norme vigenti e non implementa specifiche di controllo aggiuntive sulla valorizzazione del tracciato xml.


        Dim tablen As String = "fatturedati"
        ' Table names are joined straight into the SQL text below.
        Dim tablen_articoli As String = "fatturearticoli"
        Dim Tablen_Pagamento As String = "pagamento"


        ' Replaced for each invoice with the invoice's own dettaglioaprezziivaesclusa flag, so
        ' this parameter value only lasts until the loop starts.
        Dim bNotIvaEsigibilita As Boolean = Parametri!Trattamentoivaadebito = 0


        Dim msql As String

        ' The same recordset objects are reused for every invoice and line. ADODB fails when Open
        ' is called on a recordset that is still open, so each Open below has a matching Close
        ' before the next Open.
        Dim recAliva As New ADODB.Recordset
        Dim recDatiFattura As New ADODB.Recordset
        Dim recCausale As New ADODB.Recordset
        Dim recClienti As New ADODB.Recordset
        Dim recpagamento As New ADODB.Recordset
        Dim recArticoli = New ADODB.Recordset


        Dim nome_file As String = ""

        Dim wPath As String = My.Application.Info.DirectoryPath & "\assets\traccia_fe.xmlllll"


        Dim mformatoqnt As String = "0.#0"
        Dim mformato As String = "0.#00000"

        ' A selection is required even in "massiva" mode, although in that mode the selection does
        ' not filter the query.
        If griglia.SelectedRows.Count = 0 Then
            Return False
        End If

        Dim traccia_fe = New TracciaFE

        ' If the stored parameter is not valid XML, traccia_fe stays a new, unfilled instance. The
        ' IdTrasmittente and IdCodice checks further down then run on that instance.
        If IsValidXML(ParametriObj.traccia_fe) Then traccia_fe = DeserializeXMLtoObject(Of TracciaFE)(ParametriObj.traccia_fe)

        ' pdata tries to turn free-typed text into a date. If the result is still not a date, the
        ' check below stops the function.
        If Not IsDate(dalladata.Text) Then
            dalladata.Text = mylibreria.pdata(dalladata.Text)
        End If

        If Not IsDate(alladata.Text) Then
            alladata.Text = mylibreria.pdata(alladata.Text)
        End If

        Dim myd1 As String = dalladata.Text
        Dim myd2 As String = alladata.Text


        ' Both dates are required, so the IsDate guards around the date filters below always pass
        ' once execution gets there.
        If Not IsDate(myd1) Or Not IsDate(myd2) Then
            MsgBox("Indicare le date", vbInformation)
            Return False
        End If


        ' The dialog collects one row per problem. The hidden "id" column holds the invoice
        ' idnumber for total and customer errors and the customer code for the other errors.
        Dim elenco As New FrmElenco
        elenco.Text = "Errori formali"
        elenco.Flag = "155"
        elenco.griglia.RowCount = 0
        elenco.griglia.ColumnCount = 0
        elenco.griglia.Columns.Add("id", "id")
        elenco.griglia.Columns.Add("DataDoc", "Data doc")
        elenco.griglia.Columns.Add("NumDoc", "Numero")
        elenco.griglia.Columns.Add("anagrafica", "Anagrafica")
        elenco.griglia.Columns.Add("descrizione", "Descrizione")
        elenco.griglia.Columns("id").Visible = False


        mylibreria.LeggilarghezzaColonne(elenco.griglia)

        ' Holds the index of the last error row added. It starts at -1 and the grid starts empty,
        ' so every Rows.Add followed by an increment makes numcolonna point at the new row.
        Dim numcolonna As Integer = -1

        Dim ckseriali As String = ""


        msql = "Select * from " & tablen

        ' "1=1" lets every optional filter below be appended as " and ..." without checking
        ' whether it is the first condition.
        msql = msql & " where 1=1 "

        If CdblX(idcliente.Text) > 0 Then
            ' Val turns the customer text into a number before it is placed in the SQL. Values of
            ' 0 or less skip the filter.
            msql = msql & " and codcliente = " & Val(idcliente.Text)
        End If

        If lettera.Text <> "" Then
            ' The letter matches with or without a leading "/", and single quotes are doubled so
            ' the value stays inside the SQL string literal.
            msql = msql & " and (lettera = '" & lettera.Text.Replace("'", "''") & "' or lettera = '/" & lettera.Text.Replace("'", "''") & "')"
        End If


        ' Only IMMEDIATA and DIFFERITA invoices with tipomovimento 0 are checked.
        msql = msql & " and tipodocumento in  ('IMMEDIATA','DIFFERITA') "
        msql = msql & " and tipomovimento=0"


        If numdoc.Text <> "" Then
            msql = msql & " and numdoc='" & numdoc.Text.Replace("'", "''") & "'"
        End If

        If IsDate(myd1) Then
            ' The dd/mm/yyyy text is converted by MySQL's str_to_date, so the date filter depends
            ' on dates being typed in that order.
            msql = msql & " and datadoc >= str_to_date('" & myd1 & "','%d/%m/%Y') "
        End If


        If IsDate(myd2) Then
            msql = msql & " and datadoc <= str_to_date('" & myd2 & "','%d/%m/%Y') "
        End If


        If mySender <> "massiva" Then
            ' Starting the group with "false" lets every selected id be added as " or
            ' idnumber=...". For example, rows 12 and 15 give " and (false or idnumber=12 or
            ' idnumber=15 )".
            msql = msql & " and (false"
            For i As Integer = 0 To griglia.SelectedRows.Count - 1
                msql = msql & " or idnumber=" & CdblX(griglia.SelectedRows(i).Cells("idnumber").Value)
            Next

            msql = msql & " )"
        End If

        ' verificve se codice immesso è P. iva o codice fiscale 


        Dim codicetrasmittentedatiinvio As String = traccia_fe.IdTrasmittente()

        ' The transmitter and sender checks run once, before the invoice loop. Their rows have
        ' only a description, with no document data.
        If codicetrasmittentedatiinvio = "" Or CON_CF_PI(codicetrasmittentedatiinvio) = False Then
            elenco.griglia.Rows.Add()
            numcolonna = numcolonna + 1
            elenco.griglia.Item("descrizione", numcolonna).Value = "IdTrasmittente in parametri non valido"
        End If

        If traccia_fe.IdCodice = "" Or CON_CF_PI(traccia_fe.IdCodice) = False Then
            elenco.griglia.Rows.Add()
            numcolonna = numcolonna + 1
            elenco.griglia.Item("descrizione", numcolonna).Value = "IdCodice in parametri non valido"
        End If


        ' The order groups invoices by letter and sorts numbers numerically, so "10" follows "9"
        ' rather than "1". The sequence checks below rely on this, because they compare each
        ' invoice with the one just before it.
        msql = msql & " order by   lettera,cast(numdoc as unsigned),datadoc"

        ' A static cursor gives a real RecordCount, which becomes the progress bar maximum.
        recDatiFattura.Open(msql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = recDatiFattura.RecordCount

        Dim lcontarecord As Integer = 0

        ' These hold the letter, number and date of the last invoice that passed the total and
        ' customer checks, so it can be compared with the next one.
        Dim mlettera As String = ""
        Dim mnumero As Integer = 0
        Dim mdata As String = ""

        ' Stays False until the first invoice is accepted, so that invoice is never compared
        ' against the empty starting values.
        Dim nulloif As Boolean = False

        Dim gridvuote = New List(Of Integer)

        gridvuote.Clear()


        While Not recDatiFattura.EOF


            ' Every invoice read is recorded here, whether or not it has errors.
            gridvuote.Add(recDatiFattura!idnumber)

            ' Re-reads the current header row by idnumber. The fields for the checks come from
            ' this recordset, while the sequence fields come from recDatiFattura.
            recCausale.Open("select * from " & tablen & " where idnumber=" & recDatiFattura!idnumber, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' BOF on an empty result means the customer code has no match in clienti.
            recClienti.Open("select * from clienti where codice=" & recCausale!codcliente, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            bNotIvaEsigibilita = IIf(recCausale!dettaglioaprezziivaesclusa, False, True)

            ' The total is recalculated from the document and compared with the stored total. A
            ' mismatch skips all other checks for this invoice, and the invoice is not counted.
            If CalcolaTotaleFattura(recDatiFattura) <> recDatiFattura!totalefattura Then
                elenco.griglia.Rows.Add()
                numcolonna = numcolonna + 1
                elenco.griglia.Item("id", numcolonna).Value = recCausale!idnumber
                elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                If Not recClienti.BOF Then
                    elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                End If
                elenco.griglia.Item("descrizione", numcolonna).Value = "Documento con articoli modificati. Eseguire Salva Documento in Ristampa"
            Else
                ' Without a customer none of the remaining checks can read customer fields, so
                ' this invoice only gets this error.
                If recClienti.BOF Then
                    elenco.griglia.Rows.Add()
                    numcolonna = numcolonna + 1
                    elenco.griglia.Item("id", numcolonna).Value = recCausale!idnumber
                    elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                    elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                    elenco.griglia.Item("descrizione", numcolonna).Value = "Anagrafica cliente assente"
                Else

                    ' Counts invoices that reached the detailed checks. The count is only shown
                    ' when no error rows were added at all.
                    lcontarecord = lcontarecord + 1

                    ' Sequence checks run only in "massiva" mode, because a partial selection
                    ' would produce false gaps.
                    If mySender = "massiva" And nulloif = True Then

                        ' Runs only when the letter matches the previous invoice. For example,
                        ' after 7, number 9 is flagged and 8 is not. A change of letter starts a
                        ' new series without a check.
                        If mlettera = recDatiFattura!lettera And (CdblX(recDatiFattura!numdoc) <> (mnumero + 1)) Then
                            elenco.griglia.Rows.Add()
                            numcolonna = numcolonna + 1
                            elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                            elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                            elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                            elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                            elenco.griglia.Item("descrizione", numcolonna).Value = "Progressivo fattura non consecutivo"
                        End If

                        ' Flags an invoice dated earlier than the previous invoice with the same
                        ' letter. mdata holds the previous date as text and is converted back with
                        ' CDate.
                        If mlettera = recDatiFattura!lettera And CDate(mdata) > recDatiFattura!datadoc Then
                            elenco.griglia.Rows.Add()
                            numcolonna = numcolonna + 1
                            elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                            elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                            elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                            If Not recClienti.BOF Then
                                elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                            End If

                            elenco.griglia.Item("descrizione", numcolonna).Value = "Data fattura non consecutiva"
                        End If
                    End If

                    nulloif = True


                    ' The previous-invoice state is updated for every counted invoice, including
                    ' those that get errors below.
                    mlettera = recDatiFattura!lettera
                    mnumero = CInt(CdblX(recDatiFattura!numdoc))
                    mdata = recDatiFattura!datadoc

                    ' At least one delivery channel is needed: the recipient code or the PEC
                    ' address.
                    If recClienti!codicedestinatariopa.ToString = "" And recClienti!pec.ToString = "" Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Pec o Codice univoco destinatario obbligatori in anagrafica cliente. inserire 0000000 èer cassetto fiscale."
                    End If

                    If recClienti!indirizzo.ToString = "" Or recClienti!citta.ToString = "" Or recClienti!cap.ToString = "" Or recClienti!provincia.ToString = "" Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Indirizzo cliente incompleto (Indirizzo, Città, Numero civico, Cap, Provincia)"
                    End If

                    ' When a CIG is present, an order number is required.
                    If recCausale!codicecig.ToString <> "" And recCausale!nordine.ToString = "" Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Presenza di codice CIG, indicare il numero ordine in fattura"
                    End If

                    If recCausale!tipodocumentofe.ToString = "" Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Tipo documento assente (TD01,...)"
                    End If

                    ' If the document has no reason text, the description of the causalimovimenti
                    ' row referenced by Causaletrasporto is used. This borrows recpagamento, which
                    ' is closed again before the payment lookup reuses it.
                    Dim mytipo_movimento As String = recCausale!causale_d

                    If mytipo_movimento = "" Then
                        recpagamento.Open("select * from causalimovimenti where id=" & CdblX(recCausale!Causaletrasporto), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                        If Not recpagamento.BOF Then
                            mytipo_movimento = recpagamento!descrizione
                        End If

                        recpagamento.Close()

                    End If

                    If mytipo_movimento = "" Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Causale documento non valida (VENDITA)"
                    End If


                    ' Both fields are trimmed, so values made only of spaces count as missing.
                    If recClienti!partitaiva.ToString.Trim = "" And recClienti!codicefiscale.ToString.Trim = "" Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Partita iva o codice  fiscale non presente "
                    End If


                    ' Each of the two customer codes goes through CON_CF_PI on its own, and a
                    ' failure on either one adds this error.
                    If CON_CF_PI(recClienti!partitaiva) = False Or CON_CF_PI(recClienti!codicefiscale) = False Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Partita iva o codice  fiscale formalmente errati "
                    End If

                    'controllo se condizione di pagamento è gestita dal programma di contabilità
                    recpagamento.Open("select * from " & Tablen_Pagamento & " where codice=" & Nulloto0(recCausale!idpagamento), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    ' An error is reported when the payment row is missing or its codice_fe is
                    ' empty. Nulloto0 keeps a null idpagamento from breaking the SQL.
                    Dim CondizioneP As String = ""
                    If Not recpagamento.BOF Then
                        CondizioneP = recpagamento!codice_fe.ToString
                    End If
                    recpagamento.Close()

                    If CondizioneP = "" Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Codice pagamento non valido"
                    End If

                    ' Lines are read in idpos order, so the first row is the first line of the
                    ' document.
                    recArticoli.Open("select * from " & tablen_articoli & " where numrecdati=" & recCausale!idnumber & " ORDER BY idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                    Dim contaivaesenti As Integer = 0
                    Dim ivaobbligatoria As Boolean = False
                    Dim ivadvuota As Boolean = False


                    ' The sign of the first line's quantity is the reference. Later lines with the
                    ' opposite sign set bquantita.
                    Dim nsegnoquantita As Integer = 0

                    Dim bquantita As Boolean = False

                    Dim bdescrizionevuota As Boolean = False

                    ' A first line with quantity 0 leaves the reference at 0, so mixed signs are
                    ' never flagged for that invoice. For example, -2 then 3 is flagged, but 0,
                    ' -2, 3 is not.
                    If Not recArticoli.BOF Then
                        If recArticoli!quantità < 0 Then
                            nsegnoquantita = -1
                        ElseIf recArticoli!quantità > 0 Then
                            nsegnoquantita = 1
                        End If
                    End If


                    While Not recArticoli.EOF

                        ' A single blank description anywhere in the document is enough to report
                        ' the error once.
                        If recArticoli!descrizione.ToString.Trim = "" Then
                            bdescrizionevuota = True
                        End If

                        ' Each line opens its own VAT lookup, closed at the end of the same pass.
                        recAliva.Open("select * from tab_iva where codice=" & Nulloto0(recArticoli!aliquota), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                        ' OrElse stops at BOF, so the field reads are skipped when the VAT code is
                        ' missing. A zero rate with no natura is flagged. When a FattureInCloud
                        ' API key is set, a VAT code with IdFattureInCloud 0 is also flagged.
                        If recAliva.BOF OrElse (recAliva!aliquota = 0 And recAliva!natura = "") OrElse (ParametriObj.fattureincloud_api_key <> "" And recAliva!IdFattureInCloud = 0) Then
                            ivaobbligatoria = True
                        End If


                        If recArticoli!quantità > 0 And nsegnoquantita = -1 Then
                            bquantita = True
                        End If


                        If recArticoli!quantità < 0 And nsegnoquantita = 1 Then
                            bquantita = True
                        End If


                        recAliva.Close()
                        recArticoli.MoveNext()
                    End While


                    ' Per-line results are collected first and reported after the loop, so each
                    ' kind of line error adds at most one row per invoice.
                    recArticoli.Close()
                    If ivaobbligatoria = True Then


                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Codice iva in corpo fattura inesistenti o senza natura specificata"
                    End If

                    If bquantita = True Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Quantità disomogenee non ammesse in fattura, negative/positive."
                    End If

                    If bdescrizionevuota = True Then
                        elenco.griglia.Rows.Add()
                        numcolonna = numcolonna + 1
                        elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                        elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                        elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                        elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                        elenco.griglia.Item("descrizione", numcolonna).Value = "Righe con descrizione vuota in fattura non ammesse"
                    End If


                    ' A nonzero withholding amount requires the type, a nonzero rate and the
                    ' payment reason.
                    If recCausale!importoritenuta <> 0 Then
                        If recCausale!tiporitenuta.ToString = "" Or recCausale!aliquotaritenuta = 0 Or recCausale!causalepagamentoritenuta.ToString = "" Then
                            elenco.griglia.Rows.Add()
                            numcolonna = numcolonna + 1
                            elenco.griglia.Item("id", numcolonna).Value = recClienti!codice
                            elenco.griglia.Item("DataDoc", numcolonna).Value = Format(recCausale!DataDoc, "d")
                            elenco.griglia.Item("NumDoc", numcolonna).Value = recCausale!nfattura_completo
                            elenco.griglia.Item("anagrafica", numcolonna).Value = recClienti!ragione & " " & recClienti!ragione2
                            elenco.griglia.Item("descrizione", numcolonna).Value = "Dati ritenuta d'acconto incompleti"
                        End If
                    End If

                End If
            End If


            ' Both per-invoice recordsets are closed before the next iteration opens them again.
            recCausale.Close()

            recClienti.Close()
            recDatiFattura.MoveNext()
        End While


        recDatiFattura.Close()

        ' Any error row, including the parameter checks made before the loop, shows the list
        ' modally and stops with False.
        If numcolonna > -1 Then
            elenco.ShowDialog()
            elenco.Dispose()
            Return False
        End If


        ' With no errors, the user must confirm the count. Zero counted invoices also returns
        ' False.
        If lcontarecord > 0 Then
            If MsgBox("N. " & lcontarecord & " fatture da elaborare. Continuare?", vbQuestion Or vbYesNo) = vbNo Then
                Return False
            End If
        Else
            MsgBox("Nessuna fattura elettronica da creare", vbInformation)
            Return False
        End If

        Return True

    End Function
End Class
