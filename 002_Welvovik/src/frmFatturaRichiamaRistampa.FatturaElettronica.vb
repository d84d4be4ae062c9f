' Generates one electronic invoice XML file per invoice chosen in the reprint form and records
' each file on the invoice row. A click handler builds an SQL filter from the form fields, walks
' the matching invoice headers, and for each invoice advances a shared progressive counter that
' names the file. A parameter picks one of two paths: the FatturaElettronica library builds and
' validates the invoice and an It.FattureInCloud.Sdk document is queued, or XmlTextWriter writes
' it element by element from the header, line, client, payment and ledger tables. Each file goes
' into a year/month/day folder and is copied to an "ultima" folder, which is emptied first and
' zipped when it ends up holding more than ten files.
Imports System.Data.Entity.Migrations
Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions
Imports System.Xml
Imports FluentValidation.Results
Imports FatturaElettronica.Extensions
Imports It.FattureInCloud.Sdk.Model
Imports Welvovik.Welvovik0
Imports Newtonsoft.Json

Partial Public Class frmFatturaRichiamaRistampa
    Inherits Form

    ''' <summary>
    ''' sender.Tag picks the mode. "massiva" is a bulk run over the date range; any other tag limits
    ''' the query to the rows selected in griglia and adds the _S suffix to the folder. The same Tag
    ''' goes to verificaxml, and a False result ends the handler before any folder, counter or file
    ''' is touched. All work runs inside one DBWelvovik context, so the entity changes saved for
    ''' each invoice share one change tracker for the whole loop.
    ''' </summary>
    Private Sub CreaFatturaElettronicaToolStripMenuItem_Click(sender As Object, e As EventArgs)


        Using ctx As New DBWelvovik
            ' The table names are held in variables because they are spliced into several SQL
            ' strings below: the header table for the main query and the per-invoice reload, and
            ' the line table for every scan of the invoice lines.
            Dim tabellafatture As String = "fatturedati"
            Dim tabellafArticoli As String = "fatturearticoli"
            Dim tabellafBollo As String = "pagamento"
            ' True when the parameter Trattamentoivaadebito is 0. In the local writer this divides
            ' every line price and expense by (1 + rate/100): 12.20 at a 22% rate becomes 10.00
            ' before it is written.
            Dim trattamentosenzaiva = If(Parametri!Trattamentoivaadebito.Value = 0, True, False)
            Dim lidocument As IList(Of Integer) = New List(Of Integer)

            Dim condizioni As String = ""
            ' These recordsets are reused for every invoice, so each Open below is paired with a
            ' Close before the same object is opened again; ADODB refuses to open a recordset that
            ' is already open.
            Dim rsTesta As New ADODB.Recordset
            Dim rsDettagli As New ADODB.Recordset
            Dim rsDicitura As New ADODB.Recordset
            Dim rsPagamento As New ADODB.Recordset
            Dim rsCliente As New ADODB.Recordset
            Dim rsDescr As New ADODB.Recordset
            ' Still holds the last file written when the loop ends; that value is copied into
            ' nomefile_public after the loop.
            Dim filexml As String = ""

            ' Passed to every LEggiScriviXML call as the configuration source for the tags that
            ' are not read from the database.
            Dim percorsoFileConfigurazione As String = My.Application.Info.DirectoryPath & "\assets\traccia_fe.xmlllll"

            Dim AlberoCartelle As String

            Dim nrighes As Integer

            ' formato is used for amounts and rates, and formato5 for quantities and unit prices.
            ' Every formatted value then goes through Replace(",", "."), because Format follows
            ' the current culture's decimal separator and the XML needs a dot.
            Const formato As String = "0.#0"
            Const formato5 As String = "0.#00000"

            ' A fixed list of two-letter country codes with Italian names, deserialised into
            ' paesiISO. Both paths use it to turn a VAT number that starts with two letters into a
            ' country name plus the bare number. All codes are uppercase and the lookup compares
            ' them exactly, so a lowercase prefix finds no match.
            Const json1 As String = "
[
  { ""Codice"": ""AL"", ""Nome"": ""Albania"" },
  { ""Codice"": ""AD"", ""Nome"": ""Andorra"" },
  { ""Codice"": ""AM"", ""Nome"": ""Armenia"" },
  { ""Codice"": ""AT"", ""Nome"": ""Austria"" },
  { ""Codice"": ""AZ"", ""Nome"": ""Azerbaigian"" },
  { ""Codice"": ""BY"", ""Nome"": ""Bielorussia"" },
  { ""Codice"": ""BE"", ""Nome"": ""Belgio"" },
  { ""Codice"": ""BA"", ""Nome"": ""Bosnia ed Erzegovina"" },
  { ""Codice"": ""BG"", ""Nome"": ""Bulgaria"" },
  { ""Codice"": ""HR"", ""Nome"": ""Croazia"" },
  { ""Codice"": ""CY"", ""Nome"": ""Cipro"" },
  { ""Codice"": ""CZ"", ""Nome"": ""Repubblica Ceca"" },
  { ""Codice"": ""DK"", ""Nome"": ""Danimarca"" },
  { ""Codice"": ""EE"", ""Nome"": ""Estonia"" },
  { ""Codice"": ""FI"", ""Nome"": ""Finlandia"" },
  { ""Codice"": ""FR"", ""Nome"": ""Francia"" },
  { ""Codice"": ""GE"", ""Nome"": ""Georgia"" },
  { ""Codice"": ""DE"", ""Nome"": ""Germania"" },
  { ""Codice"": ""GR"", ""Nome"": ""Grecia"" },
  { ""Codice"": ""HU"", ""Nome"": ""Ungheria"" },
  { ""Codice"": ""IS"", ""Nome"": ""Islanda"" },
  { ""Codice"": ""IE"", ""Nome"": ""Irlanda"" },
  { ""Codice"": ""IT"", ""Nome"": ""Italia"" },
  { ""Codice"": ""KZ"", ""Nome"": ""Kazakistan"" },
  { ""Codice"": ""LV"", ""Nome"": ""Lettonia"" },
  { ""Codice"": ""LI"", ""Nome"": ""Liechtenstein"" },
  { ""Codice"": ""LT"", ""Nome"": ""Lituania"" },
  { ""Codice"": ""LU"", ""Nome"": ""Lussemburgo"" },
  { ""Codice"": ""MT"", ""Nome"": ""Malta"" },
  { ""Codice"": ""MD"", ""Nome"": ""Moldavia"" },
  { ""Codice"": ""MC"", ""Nome"": ""Monaco"" },
  { ""Codice"": ""ME"", ""Nome"": ""Montenegro"" },
  { ""Codice"": ""NL"", ""Nome"": ""Paesi Bassi"" },
  { ""Codice"": ""MK"", ""Nome"": ""Macedonia del Nord"" },
  { ""Codice"": ""NO"", ""Nome"": ""Norvegia"" },
  { ""Codice"": ""PL"", ""Nome"": ""Polonia"" },
  { ""Codice"": ""PT"", ""Nome"": ""Portogallo"" },
  { ""Codice"": ""RO"", ""Nome"": ""Romania"" },
  { ""Codice"": ""RU"", ""Nome"": ""Russia"" },
  { ""Codice"": ""SM"", ""Nome"": ""San Marino"" },
  { ""Codice"": ""RS"", ""Nome"": ""Serbia"" },
  { ""Codice"": ""SK"", ""Nome"": ""Slovacchia"" },
  { ""Codice"": ""SI"", ""Nome"": ""Slovenia"" },
  { ""Codice"": ""ES"", ""Nome"": ""Spagna"" },
  { ""Codice"": ""SE"", ""Nome"": ""Svezia"" },
  { ""Codice"": ""CH"", ""Nome"": ""Svizzera"" },
  { ""Codice"": ""TR"", ""Nome"": ""Turchia"" },
  { ""Codice"": ""UA"", ""Nome"": ""Ucraina"" },
  { ""Codice"": ""GB"", ""Nome"": ""Regno Unito"" },
  { ""Codice"": ""VA"", ""Nome"": ""Città del Vaticano"" }
]"

            ' Deserializza il JSON in una lista di oggetti Nazione
            Dim paesiISO As List(Of CodicePaeseISO) = JsonConvert.DeserializeObject(Of List(Of CodicePaeseISO))(json1)



            ' Report of formal errors. On the library path, every ValidationFailure adds one row
            ' here, and the form is shown modally after the loop only if rows were added.
            Dim frmrpt As New FrmElenco
            frmrpt.Text = "Errori formali"
            frmrpt.Flag = "155"
            frmrpt.griglia.RowCount = 0
            frmrpt.griglia.ColumnCount = 0
            frmrpt.griglia.Columns.Add("id", "id")
            frmrpt.griglia.Columns.Add("datadoc", "Data doc")
            frmrpt.griglia.Columns.Add("numdoc", "Numero")
            frmrpt.griglia.Columns.Add("anagrafica", "Anagrafica")
            frmrpt.griglia.Columns.Add("descrizione", "Descrizione")
            frmrpt.griglia.Columns("id").Visible = False
            mylibreria.LeggilarghezzaColonne(frmrpt.griglia)

            ' Index of the last row added to the report. Starting at -1 makes the first Rows.Add
            ' land at 0, and because it is never reset, rows from every invoice in the run pile up
            ' in the same grid.
            Dim iriga As Integer = -1

            ' When the feature is off, the first row of the form's grid is blanked, so the grid
            ' must have at least one row at this point.
            If FatturaElettronicaAbilitata = False Then
                griglia.Rows(0).Cells("Welvovik").Value = ""
            End If


            ' traccia stays a fresh TracciaFE unless the stored text is valid XML. In that case
            ' IdTrasmittente and the REA fields are unset, and the IscrizioneREA block is skipped,
            ' because VB compares an unset string as equal to "".
            Dim traccia As New FatturaElettronicaXML.TracciaFE
            If Funzioni.IsValidXML(ParametriObj.traccia_fe) Then
                traccia = Funzioni.DeserializeXMLtoObject(Of FatturaElettronicaXML.TracciaFE)(ParametriObj.traccia_fe)
            End If

            ' Date texts that do not parse are normalised through mylibreria.pdata first. The
            ' copies taken right after are what the SQL filter and the folder name use.
            If IsDate(dalladata.Text) = False Then
                dalladata.Text = mylibreria.pdata(dalladata.Text)
            End If
            If IsDate(alladata.Text) = False Then
                alladata.Text = mylibreria.pdata(alladata.Text)
            End If
            Dim dalladataTesto As String = dalladata.Text
            Dim alladatatesto As String = alladata.Text


            If Not verificaxml(sender.tag) Then
                Exit Sub
            End If

            ' The output path is built step by step from the root. The existence checks make the
            ' run tolerant of folders left by earlier runs.
            AlberoCartelle = kk_percorsoradice & "\FatturaElettronicaXML"

            If Not Directory.Exists(AlberoCartelle) Then
                Directory.CreateDirectory(AlberoCartelle)
            End If
            ' "ultima" is emptied at the start of every run, so it only ever holds this run's
            ' files, including any zip made at the end of the previous run. File.Copy below does
            ' not overwrite, so a talking name already copied here falls back to the counter.
            If Not Directory.Exists(AlberoCartelle & "\ultima") Then
                Directory.CreateDirectory(AlberoCartelle & "\ultima")
            End If

            ' Ottieni tutti i file nella cartella "ultima"
            Dim fileUltima() As String = Directory.GetFiles(AlberoCartelle & "\ultima")


            ' Itera su tutti i file e cancellali
            For Each fileDaCancellare As String In fileUltima
                File.Delete(fileDaCancellare)
            Next


            Dim data2 As String

            ' The first value is overwritten at once, so the folder is named after the "alla data"
            ' field, not today's date. CDate throws if that field still does not hold a date.
            data2 = Today.ToShortDateString

            data2 = Format(CDate(alladatatesto), "d")


            ' With a dd/MM/yyyy short date, Substring(3) drops the "dd/" part, so the tree becomes
            ' FatturaElettronicaXML\yyyy\MM-yyyy\dd-MM-yyyy, with _S appended below for selective
            ' runs.
            AlberoCartelle = AlberoCartelle & "\" & CDate(data2).Year

            If Not Directory.Exists(AlberoCartelle) Then
                Directory.CreateDirectory(AlberoCartelle)
            End If

            AlberoCartelle = AlberoCartelle & "\" & data2.Substring(3).Replace("/", "-")

            If Not Directory.Exists(AlberoCartelle) Then
                Directory.CreateDirectory(AlberoCartelle)
            End If
            AlberoCartelle = AlberoCartelle & "\" & data2.Replace("/", "-")


            ' Runs that are not bulk, and bulk runs filtered to one client, write into the _S
            ' variant. The plain day folder then gets only bulk runs over all clients.
            If (sender.Tag <> "massiva") Or (CdblX(idcliente.Text) <> 0) Then
                AlberoCartelle = AlberoCartelle & "_S"
            End If



            If Not Directory.Exists(AlberoCartelle) Then
                Directory.CreateDirectory(AlberoCartelle)
            End If

            'controllo se la cartella è vuota
            If sender.Tag = "massiva" Then  'Se non è massiva non faccio il controllo
                If New DirectoryInfo(AlberoCartelle).GetFiles().Length > 0 Then
                    If MsgBox("Attenzione, la cartella '" & data2.Replace("/", "-") & "' contiene già dei file. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = vbNo Then
                        If Directory.Exists(AlberoCartelle) Then
                            Process.Start(AlberoCartelle)
                        End If

                        Exit Sub
                    End If
                End If

            End If

            condizioni = ""
            ' Starting from "where 1=1" lets every optional filter below be appended with a
            ' leading "and", whichever of them apply.
            condizioni = "Select * from " & tabellafatture

            condizioni = condizioni & " where 1=1 "
            ' A client filter is applied only for a positive code, so an empty or zero field means
            ' all clients.
            If CdblX(idcliente.Text) > 0 Then
                condizioni = condizioni & " and codcliente = " & Val(idcliente.Text)
            End If
            If lettera.Text <> "" Then
                ' The letter series matches either as typed or with a leading slash, so typing A
                ' finds documents stored as "A" and as "/A".
                condizioni = condizioni & " and (lettera = '" & lettera.Text.Replace("'", "''") & "' or lettera = '/" & lettera.Text.Replace("'", "''") & "')"
            End If
            ' Only immediate and deferred invoices with tipomovimento 0 are picked up; other
            ' document types on this table never get an XML.
            condizioni = condizioni & " and tipodocumento in  ('IMMEDIATA','DIFFERITA') "
            condizioni = condizioni & " and tipomovimento=0"
            If numdoc.Text <> "" Then
                condizioni = condizioni & " and numdoc='" & numdoc.Text.Replace("'", "''") & "'"
            End If

            If IsDate(dalladataTesto) Then
                ' The date text goes to str_to_date with the %d/%m/%Y mask, so the form fields
                ' must hold day/month/year text for the range to select correctly.
                condizioni = condizioni & " and datadoc >= str_to_date('" & dalladataTesto & "','%d/%m/%Y') "
            End If
            If IsDate(alladatatesto) Then
                condizioni = condizioni & " and datadoc <= str_to_date('" & alladatatesto & "','%d/%m/%Y') "
            End If

            ' Selected grid rows are OR-ed onto "false". Picking rows with idnumber 7 and 9 adds
            ' "and (false or idnumber=7 or idnumber=9 )", and with no row selected "(false )"
            ' matches no invoice at all.
            If sender.Tag <> "massiva" Then
                'Aggiungo un where per filtrare solo i documenti selezionati

                condizioni = condizioni & " and (false"
                For i As Integer = 0 To griglia.SelectedRows.Count - 1
                    condizioni = condizioni & " or idnumber=" & CdblX(griglia.SelectedRows(i).Cells("idnumber").Value)
                Next
                condizioni = condizioni & " )"
            End If

            ' Numbers are cast to unsigned within each letter, so number 10 sorts after 9 rather
            ' than after 1. This fixes the order in which counters and file names are handed out.
            condizioni = condizioni & " order by   lettera,cast(numdoc as unsigned),datadoc"

            'FATTURA IN CLOUD
            Dim ficworker As New FattureInCloud.FattureInCloud

            ' Credentials and the send flag come from the parameters. Invoices starts empty and is
            ' filled only on the library path, then serialised to JSON after the loop.
            ficworker.CompanyID = CdblX(Parametri!fattureincloud_api_uid.Value)
            ficworker.Token = Parametri!fattureincloud_api_key.Value
            ficworker.InvioSDI = ParametriObj.fattureincloud_Invio
            ficworker.Invoices = New List(Of It.FattureInCloud.Sdk.Model.IssuedDocument)


            ' A static cursor is opened so RecordCount is known up front and can size the progress
            ' bar.
            rsTesta.Open(condizioni, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = rsTesta.RecordCount

            Dim fatturaDb As Fattura
            Do While rsTesta.EOF = False
                Dim Idfattura As Integer = rsTesta.Fields("idnumber").Value
                ' The entity for the same header is loaded through Entity Framework on both paths.
                ' The local writer also uses it for the talking progressive, the VAT prefix and
                ' the final save of the XML text.
                fatturaDb = ctx.Fatturas.Where(Function(x) x.idnumber = Idfattura).FirstOrDefault

                ' Library path: the counter is advanced, the FatturaOrdinaria is built and
                ' validated, the file is written and recorded on the invoice, and a cloud document
                ' is queued.
                If Not ParametriObj.UtilizzaFELocal Then

                    Dim progressivoFattura As Integer = 0
                    ' Shared counter row in progressivi1. If it is missing it is created at 0,
                    ' then the value read is incremented and written back. A stored 41 gives this
                    ' invoice 42 and leaves 42 stored. The write happens before the file exists,
                    ' so a later failure still uses up the number.
                    rsDettagli.Open("select * from progressivi1 where tipo='FATTURAELETTRONICA'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rsDettagli.BOF = False Then
                        progressivoFattura = rsDettagli!numero.Value
                    Else
                        Conn.Execute("insert into progressivi1 (tipo,numero) values ('FATTURAELETTRONICA',0)")
                    End If
                    rsDettagli.Close()
                    progressivoFattura += 1
                    Conn.Execute("update progressivi1 set numero=" & progressivoFattura & " where tipo='FATTURAELETTRONICA'")


                    ' The "talking" progressive replaces the counter in the file name, and also in
                    ' ProgressivoInvio on the local path, while the stored counter still advances.
                    ' Document 57 of a year ending in 25 gives 57 × 100 + 25 = 5725. An invoice whose
                    ' talking name is already in "ultima" (the same number in another letter series
                    ' in this run) keeps the counter.
                    If ParametriObjB.progressivoparlanteFatturaelettronica AndAlso Not File.Exists(kk_percorsoradice & "\FatturaElettronicaXML\ultima\IT" & Parametri!partitaiva.Value & "_" & giust((fatturaDb.numdoc * 100) + (Year(fatturaDb.Datadoc) Mod 2000), "0", 5) & ".xml") Then
                        progressivoFattura = (fatturaDb.numdoc * 100) + (Year(fatturaDb.Datadoc) Mod 2000)
                    End If

                    ' The file name is IT, the company VAT number from Parametri, an underscore
                    ' and the giust-formatted progressive, inside the dated folder.
                    filexml = AlberoCartelle & "\IT" & Parametri!partitaiva.Value & "_" & giust(progressivoFattura, "0", 5) & ".xml"
                    Dim fatturaElettronicaUtility As New FatturaElettronicaLocal.FatturaElettronicaUtility
                    ' The library object is filled from the entity together with the progressive
                    ' chosen above, so the file name and the transmission data come from the same
                    ' number.
                    Dim fatturaOrdinaria As Global.FatturaElettronica.Ordinaria.FatturaOrdinaria = fatturaElettronicaUtility.RiempiFatturaOrdinariaGit(fatturaDb, progressivoFattura)


                    ' ***************Validazione************
                    Dim validatoreFattura As New Global.FatturaElettronica.Validators.FatturaOrdinariaValidator
                    ' Each failure from the library validator becomes one report row, holding the
                    ' invoice number, the document date and number as built, the message, and the
                    ' customer's names. Errors are only reported; the file is still written below.
                    Dim risultato = validatoreFattura.Validate(fatturaOrdinaria)
                    Console.WriteLine(risultato.IsValid)

                    For Each erroref As ValidationFailure In risultato.Errors

                        iriga += 1
                        frmrpt.griglia.Rows.Add()


                        Console.WriteLine(erroref.PropertyName)
                        frmrpt.griglia.Rows(iriga).Cells("id").Value = fatturaDb.NumeroCompleto
                        frmrpt.griglia.Rows(iriga).Cells("datadoc").Value = fatturaOrdinaria.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.Data.ToShortDateString
                        frmrpt.griglia.Rows(iriga).Cells("numdoc").Value = fatturaOrdinaria.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.Numero
                        frmrpt.griglia.Rows(iriga).Cells("descrizione").Value = erroref.ErrorMessage
                        ' Anagrafica is cast to DenominazioneNomeCognome and its Denominazione,
                        ' Cognome and Nome are joined into one text, whichever of them are set.
                        frmrpt.griglia.Rows(iriga).Cells("anagrafica").Value = DirectCast(DirectCast(fatturaOrdinaria.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici, Global.FatturaElettronica.Common.DatiAnagrafici).Anagrafica, Global.FatturaElettronica.Common.DenominazioneNomeCognome).Denominazione &
                            DirectCast(DirectCast(fatturaOrdinaria.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici, Global.FatturaElettronica.Common.DatiAnagrafici).Anagrafica, Global.FatturaElettronica.Common.DenominazioneNomeCognome).Cognome & " " &
                            DirectCast(DirectCast(fatturaOrdinaria.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici, Global.FatturaElettronica.Common.DatiAnagrafici).Anagrafica, Global.FatturaElettronica.Common.DenominazioneNomeCognome).Nome

                        Console.WriteLine(erroref.ErrorCode)
                    Next


                    '*******************Validazione della fattura******************************
                    risultato = fatturaOrdinaria.Validate
                    Console.WriteLine(risultato.IsValid)

                    'Validatore del cedente prestatore
                    Dim cedenteprestatore1 As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaHeader.CedentePrestatore.DatiAnagraficiCedentePrestatore
                    Dim validatore As New Global.FatturaElettronica.Validators.DatiAnagraficiCedentePrestatoreValidator

                    Console.WriteLine(validatore.Validate(cedenteprestatore1).IsValid)

                    Console.WriteLine(cedenteprestatore1.Validate.IsValid)

                    ' Indented output. The existing file of the same name is removed first so the
                    ' writer starts from an empty file.
                    Dim Impostazioni As XmlWriterSettings = New XmlWriterSettings()
                    Impostazioni.Indent = True

                    If File.Exists(filexml) Then
                        File.Delete(filexml)
                    End If
                    Using w As XmlWriter = XmlWriter.Create(filexml, Impostazioni)
                        fatturaOrdinaria.WriteXml(w)
                    End Using


                    'Copio il file XML nella cartella "ultima"
                    Dim percorsoFileSorgente As String = filexml
                    Dim percorsoFileDestinazione As String = kk_percorsoradice & "\FatturaElettronicaXML\" & "ultima" & "\" & System.IO.Path.GetFileName(filexml)
                    File.Copy(percorsoFileSorgente, percorsoFileDestinazione)


                    Try
                        ' The loop goes on while Remove reports a removal, so every detail line
                        ' typed AC is stripped from the entity before it is saved. This happens
                        ' before the cloud items are built, so those lines are missing from the
                        ' queued document as well.
                        Do While fatturaDb.FatturaDetts.Remove(fatturaDb.FatturaDetts.Where(Function(x) x.TipoCessionePrestazione = "AC").FirstOrDefault())
                        Loop
                        fatturaDb.nomefilexml = filexml
                        fatturaDb.XML = IO.File.ReadAllText(filexml)

                        ' AddOrUpdate followed by SaveChanges stores the file path and the XML
                        ' text on the invoice. A failure is shown in a message box and the loop
                        ' moves on to the next invoice, keeping the file and the counter it
                        ' already used.
                        ctx.Fatturas.AddOrUpdate(fatturaDb)
                        ctx.SaveChanges()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                    'Documento per Fatture in Cloud
                    Dim documentoFic As New IssuedDocument()
                    ' The cloud entity starts as a company and becomes a public administration
                    ' when the client's flag is set. The address parts go through
                    ' PulisciDaCaratteriSpecialiFE.
                    Dim entitaFic As New It.FattureInCloud.Sdk.Model.Entity()
                    entitaFic.Type = EntityType.Company
                    If fatturaDb.Cliente.anagraficapubblicaamministrazione.GetValueOrDefault Then
                        entitaFic.Type = EntityType.Pa
                    End If
                    entitaFic.Name = fatturaDb.Cliente.RagioneRagione2
                    entitaFic.AddressStreet = PulisciDaCaratteriSpecialiFE(fatturaDb.Cliente.indirizzo)
                    entitaFic.AddressPostalCode = fatturaDb.Cliente.cap
                    entitaFic.AddressCity = PulisciDaCaratteriSpecialiFE(fatturaDb.Cliente.citta)
                    entitaFic.AddressProvince = fatturaDb.Cliente.provincia
                    entitaFic.Country = "Italia"
                    entitaFic.VatNumber = fatturaDb.Cliente.partitaiva
                    ' Two leading letters that match a code in paesiISO switch the country and cut
                    ' the prefix: FR12345678901 becomes Francia and 12345678901. An unknown
                    ' prefix, or a number starting with digits, keeps Italia and the full text.
                    If fatturaDb.Cliente.partitaiva.Length > 2 AndAlso Regex.IsMatch(fatturaDb.Cliente.partitaiva.Substring(0, 2), "^[A-Za-z]{2}$") Then
                        ' Trova il paese corrispondente nella lista dei paesi
                        Dim paese As CodicePaeseISO = paesiISO.Where(Function(x) x.Codice = fatturaDb.Cliente.partitaiva.Substring(0, 2)).FirstOrDefault()
                        If paese IsNot Nothing Then
                            entitaFic.Country = paese.Nome
                            entitaFic.VatNumber = fatturaDb.Cliente.partitaiva.Substring(2)
                        End If
                    End If
                    entitaFic.TaxCode = fatturaDb.Cliente.codicefiscale
                    entitaFic.EiCode = fatturaDb.Cliente.codicedestinatarioPA
                    entitaFic.CertifiedEmail = fatturaDb.Cliente.pec
                    entitaFic.EInvoice = True
                    documentoFic.Entity = entitaFic
                    documentoFic.Type = IssuedDocumentType.Invoice
                    ' TD04 maps to a credit note and every other document type to an invoice.
                    If fatturaDb.tipodocumentofe = "TD04" Then
                        documentoFic.Type = IssuedDocumentType.CreditNote
                    End If
                    documentoFic.Number = CInt(fatturaDb.numdoc)
                    ' The numeration is the letter series with a slash in front when the letter is
                    ' not blank: letter A gives "/A", a blank letter gives "".
                    documentoFic.Numeration = IIf(fatturaDb.lettera.Trim <> "", "/", "") & fatturaDb.lettera
                    documentoFic.Date = fatturaDb.Datadoc
                    documentoFic.EInvoice = True
                    documentoFic.Subject = ""
                    documentoFic.VisibleSubject = ""
                    documentoFic.ShowPaymentMethod = True
                    documentoFic.ShowPayments = True
                    documentoFic.Currency = New Currency("EUR")
                    documentoFic.Language = New Language("it", "italiano")
                    documentoFic.Template = New DocumentTemplate(150)
                    documentoFic.ItemsList = New List(Of IssuedDocumentItemsListItem)
                    ' One cloud item per remaining detail line, with a product id of 0 when the
                    ' line has no article.
                    For Each dettaglio As FatturaDett In fatturaDb.FatturaDetts
                        Dim voce As New IssuedDocumentItemsListItem()
                        voce.ProductId = If(dettaglio.IdArticolo, 0)
                        voce.Code = PulisciDaCaratteriSpecialiFE(dettaglio.Codice)
                        voce.Name = PulisciDaCaratteriSpecialiFE(dettaglio.Descrizione)
                        voce.Qty = dettaglio.Quantità
                        ' DettaglioAPrezziIvaEsclusa picks the net price: the unit price as stored
                        ' when prices exclude VAT, otherwise PrezzoUnitarioTogliIva. Value is read
                        ' directly, so the flag must be set on every invoice that reaches this
                        ' line.
                        voce.NetPrice = IIf(fatturaDb.DettaglioAPrezziIvaEsclusa.Value, dettaglio.Prezzo_Unitario, dettaglio.PrezzoUnitarioTogliIva)
                        voce.Discount = dettaglio.ScontoPercComplessivo
                        voce.Measure = dettaglio.UM
                        ' The VAT type is built from the IdFattureInCloud stored on the line's VAT
                        ' code, so each code used needs that id.
                        voce.Vat = New VatType(dettaglio.CodiceIva.IdFattureInCloud)
                        documentoFic.ItemsList.Add(voce)
                    Next
                    Dim ibanFic As String = ""
                    Dim istitutoFic As String = ""
                    Dim codicePagamentoFic As String = ""
                    ' When the invoice has no payment record, the payment code, IBAN and bank go
                    ' to EiData as empty strings.
                    If fatturaDb.Pagamento IsNot Nothing Then
                        codicePagamentoFic = fatturaDb.Pagamento.Codice_FE
                        ibanFic = fatturaDb.Pagamento.IbanFE
                        istitutoFic = fatturaDb.Pagamento.IstitutoFinanziarioFE
                    End If
                    ' Order number, CIG and CUP go straight from the invoice into EiData, next to
                    ' the payment data and the company name from ParametriObj.
                    documentoFic.EiData = New IssuedDocumentEiData(VatKind.D, Nothing, fatturaDb.NOrdine, Nothing, fatturaDb.codicecig, fatturaDb.codicecup, codicePagamentoFic, istitutoFic, ibanFic, ParametriObj.RagioneSoc)
                    ficworker.Invoices.Add(documentoFic)

                End If

                ' Local path: the XML is written tag by tag from the ADODB tables and the
                ' configuration file, then copied and saved on the invoice like the library
                ' output.
                If ParametriObj.UtilizzaFELocal = True Then
                    ' If any line has a negative quantity, segno2 becomes -1. That sign multiplies
                    ' the quantities, withholdings, stamp duty, discount, totals and payments
                    ' written below, so one line at -2 turns the whole document's amounts
                    ' negative.
                    rsDescr.Open("select * from " & tabellafArticoli & " where numrecdati=" & rsTesta!idnumber.Value & " ORDER BY idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Dim valoreriga As Integer = 0
                    Dim segno2 As Integer = 1
                    Do While rsDescr.EOF = False
                        If rsDescr!quantità.Value < 0 Then
                            valoreriga = -1
                        End If
                        rsDescr.MoveNext()
                    Loop
                    rsDescr.Close()
                    If valoreriga = -1 Then
                        segno2 = -1
                    End If

                    ' rsPagamento reloads the same header row by idnumber and feeds most body
                    ' fields. rsCliente loads the client by the header's codcliente.
                    rsPagamento.Open("select * from " & tabellafatture & " where idnumber=" & rsTesta!idnumber.Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    rsCliente.Open("select * from clienti where codice=" & rsPagamento!codcliente.Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    ' A CIG without an order number stops the whole run, not only this invoice.
                    ' Files already written stay in place, and the zip step, the JSON file and the
                    ' final report are skipped.
                    If rsPagamento!codicecig.Value.ToString <> "" And rsPagamento!nordine.Value.ToString = "" Then
                        MsgBox("Attenzione, in presenza di codice CIG, indicare il numero ordine in fattura", MsgBoxStyle.Critical)
                        rsPagamento.Close()
                        rsCliente.Close()
                        rsTesta.Close()
                        Exit Sub
                    End If

                    ' PROGRESSIVO FATTURA ELETTRONICA

                    Dim progressivoFattura As Integer = 0
                    ' Same counter handling as on the library path: read, or create at 0, then
                    ' increment and write back before the file is built.
                    rsDettagli.Open("select * from progressivi1 where tipo='FATTURAELETTRONICA'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rsDettagli.BOF = False Then
                        progressivoFattura = rsDettagli!numero.Value
                    Else
                        Conn.Execute("insert into progressivi1 (tipo,numero) values ('FATTURAELETTRONICA',0)")
                    End If
                    rsDettagli.Close()
                    progressivoFattura += 1
                    Conn.Execute("update progressivi1 set numero=" & progressivoFattura & " where tipo='FATTURAELETTRONICA'")


                    ' Same talking progressive as above, and the same counter for a name already used.
                    If ParametriObjB.progressivoparlanteFatturaelettronica AndAlso Not File.Exists(kk_percorsoradice & "\FatturaElettronicaXML\ultima\IT" & Parametri!partitaiva.Value & "_" & giust((fatturaDb.numdoc * 100) + (Year(fatturaDb.Datadoc) Mod 2000), "0", 5) & ".xml") Then
                        progressivoFattura = (fatturaDb.numdoc * 100) + (Year(fatturaDb.Datadoc) Mod 2000)
                    End If


                    'FINE PROGRESSIVO FATTURA ELETTRONICA

                    filexml = AlberoCartelle & "\IT" & Parametri!partitaiva.Value & "_" & giust(progressivoFattura, "0", 5) & ".xml"

                    ' A second cloud-style invoice object filled from the ADODB rows and the line
                    ' loop below. It is kept separate from the SDK documents queued on the library
                    ' path.
                    Dim inputFor As New FattureInCloud.Invoice

                    inputFor.Entity = New FattureInCloud.Entity
                    ' The name joins both company name fields with a space, while VatNumber comes
                    ' from the entity's client so that the paesiISO prefix rule can apply.
                    inputFor.Entity.Name = rsCliente!ragione.Value & " " & rsCliente!ragione2.Value
                    inputFor.Entity.addressStreet = rsCliente!indirizzo.Value
                    inputFor.Entity.addressPostalCode = rsCliente!cap.Value
                    inputFor.Entity.addressCity = rsCliente!citta.Value
                    inputFor.Entity.addressProvince = rsCliente!provincia.Value
                    inputFor.Entity.country = "Italia"

                    inputFor.Entity.VatNumber = fatturaDb.Cliente.partitaiva
                    If fatturaDb.Cliente.partitaiva.Length > 2 AndAlso Regex.IsMatch(fatturaDb.Cliente.partitaiva.Substring(0, 2), "^[A-Za-z]{2}$") Then


                        ' Trova il paese corrispondente nella lista dei paesi
                        Dim paese As CodicePaeseISO = paesiISO.Where(Function(x) x.Codice = fatturaDb.Cliente.partitaiva.Substring(0, 2)).FirstOrDefault()
                        If paese IsNot Nothing Then
                            inputFor.Entity.country = paese.Nome
                            inputFor.Entity.VatNumber = fatturaDb.Cliente.partitaiva.Substring(2)
                        End If

                    End If

                    inputFor.Entity.TaxCode = rsCliente!codicefiscale.Value.ToString
                    inputFor.Entity.eiCode = rsCliente!codicedestinatariopa.Value.ToString
                    inputFor.Entity.eiCode = rsCliente!codicedestinatariopa.Value.ToString

                    inputFor.Entity.certifiedEmail = rsCliente!pec.Value.ToString
                    ' Document type 1 unless the invoice is a TD04, which maps to 6.
                    Dim tipodoc As Integer = 1
                    '6	TD04	Nota di credito
                    If rsPagamento!tipodocumentofe.Value = "TD04" Then
                        tipodoc = 6
                    End If
                    inputFor.Type = tipodoc
                    inputFor.Number = rsPagamento!numdoc.Value
                    inputFor.Numeration = rsPagamento!lettera.Value.ToString.Trim
                    ' Number, letter series and date come from the reloaded header row, the same
                    ' one that feeds the XML body.
                    inputFor.Date0 = rsPagamento!datadoc.Value

                    ' The Finally closes the file even if writing throws. The exception still
                    ' leaves the handler, so the copy to "ultima", the entity save and the later
                    ' steps are skipped for the whole run.
                    Dim XMLWriter1 As New XmlTextWriter(filexml, System.Text.Encoding.UTF8)
                    Try
                    XMLWriter1.Formatting = System.Xml.Formatting.Indented
                    Dim vers As String = ""
                    ' Public administration clients get FPA12 and all others FPR12. The same value
                    ' fills both the versione attribute and FormatoTrasmissione.
                    If rsCliente!anagraficapubblicaamministrazione.Value Then
                        vers = "FPA12"
                    Else
                        vers = "FPR12"
                    End If

                    ' True writes standalone="yes" in the XML declaration. The root name and its
                    ' namespace declarations are written as literal attribute text.
                    XMLWriter1.WriteStartDocument(True)
                    XMLWriter1.WriteStartElement("p:FatturaElettronica")
                    XMLWriter1.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
                    XMLWriter1.WriteAttributeString("xmlns:p", "http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2")
                    XMLWriter1.WriteAttributeString("xmlns:ds", "http://www.w3.org/2000/09/xmldsig#")
                    XMLWriter1.WriteAttributeString("versione", vers)
                    XMLWriter1.WriteAttributeString("xsi:schemaLocation", "http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2 fatturaordinaria_v1.2.xsd ")
                    XMLWriter1.WriteStartElement("FatturaElettronicaHeader")


                    XMLWriter1.WriteStartElement("DatiTrasmissione")


                    XMLWriter1.WriteStartElement("IdTrasmittente")
                    XMLWriter1.WriteElementString("IdPaese", "IT")
                    XMLWriter1.WriteElementString("IdCodice", traccia.IdTrasmittente)
                    XMLWriter1.WriteEndElement()
                    ' ProgressivoInvio repeats the number used in the file name, so the two always
                    ' agree for the same file.
                    XMLWriter1.WriteElementString("ProgressivoInvio", giust(progressivoFattura, "0", 5))
                    XMLWriter1.WriteElementString("FormatoTrasmissione", vers)


                    ' In the normal case CodiceDestinatario is the client's code in upper case. If
                    ' it is blank and a PEC exists, seven zeros are written so delivery goes to
                    ' the PEC. When the document is issued by the client side, the tag comes from
                    ' the configuration file instead.
                    If rsTesta.Fields("soggettoemittente").Value = 0 Then
                        Dim codicedestinatario As String = rsCliente!codicedestinatariopa.Value.ToString.Trim.ToUpper
                        If codicedestinatario = "" And rsCliente!pec.Value.ToString.Trim <> "" Then
                            codicedestinatario = "0000000"
                        End If
                        XMLWriter1.WriteElementString("CodiceDestinatario", codicedestinatario)
                    Else
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "CodiceDestinatario", "")
                    End If
                    ' PECDestinatario is written in lower case whenever the client has a PEC, even
                    ' if a recipient code is also present.
                    If rsCliente!pec.Value.ToString.Trim <> "" Then

                        ''attenzione, nlla tag che segue, va l'indorizzo mail pr non far impuntare il programma che invia
                        XMLWriter1.WriteElementString("PECDestinatario", rsCliente!pec.Value.ToString.Trim.ToLower)

                    End If

                    XMLWriter1.WriteEndElement()


                    Dim cfilpIntestazioneEmittenteinvoice As Boolean = False
                    Dim partitaiva As String = ""
                    Dim IdPaese As String = ""

                    XMLWriter1.WriteStartElement("CedentePrestatore")


                    ' With soggettoemittente 0 the company is the seller, and every seller tag
                    ' (tax ids, names, register, seat and contacts) is read from the configuration
                    ' file.
                    If rsTesta.Fields("soggettoemittente").Value = 0 Then
                        XMLWriter1.WriteStartElement("DatiAnagrafici")
                        XMLWriter1.WriteStartElement("IdFiscaleIVA")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "IdPaese", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "IdCodice", "")
                        XMLWriter1.WriteEndElement()
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "CodiceFiscale", "")
                        XMLWriter1.WriteStartElement("Anagrafica")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Denominazione", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Nome", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Cognome", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Titolo", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "CodEORI", "")

                        XMLWriter1.WriteEndElement()

                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "AlboProfessionale", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "ProvinciaAlbo", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "NumeroIscrizioneAlbo", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "DataIscrizioneAlbo", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "RegimeFiscale", "")
                        XMLWriter1.WriteEndElement()
                        XMLWriter1.WriteStartElement("Sede")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Indirizzo", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "NumeroCivico", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "CAP", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Comune", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Provincia", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Nazione", "")
                        XMLWriter1.WriteEndElement()

                        ' The IscrizioneREA block is written only when the trace has an office;
                        ' its other four tags are then written even when empty.
                        If traccia.Ufficio <> "" Then
                            XMLWriter1.WriteStartElement("IscrizioneREA")
                            XMLWriter1.WriteElementString("Ufficio", traccia.Ufficio)
                            XMLWriter1.WriteElementString("NumeroREA", traccia.NumeroREA)
                            XMLWriter1.WriteElementString("CapitaleSociale", traccia.CapitaleSociale)
                            XMLWriter1.WriteElementString("SocioUnico", traccia.SocioUnico)
                            XMLWriter1.WriteElementString("StatoLiquidazione", traccia.StatoLiquidazione)
                            XMLWriter1.WriteEndElement()
                        End If

                        XMLWriter1.WriteStartElement("Contatti")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Telefono", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Email", "")
                        XMLWriter1.WriteEndElement()
                        If rsCliente!RiferimentoAmministrazione.Value.ToString <> "" Then
                            XMLWriter1.WriteElementString("RiferimentoAmministrazione", rsCliente!RiferimentoAmministrazione.Value)
                        End If

                    Else

                        cfilpIntestazioneEmittenteinvoice = False

                        IdPaese = "IT"

                        partitaiva = rsCliente!partitaiva.Value.ToString.Trim

                        ' A VAT field longer than three characters that does not start with digits
                        ' is split: DE123456789 gives IdPaese DE and IdCodice 123456789. Anything
                        ' else stays IT with the full trimmed number.
                        If rsCliente!partitaiva.Value.ToString.Length > 3 AndAlso IsNumeric(rsCliente!partitaiva.Value.ToString.Substring(0, 2).Trim) = False Then
                            IdPaese = rsCliente!partitaiva.Value.ToString.ToUpper.Substring(0, 2).Trim
                            partitaiva = rsCliente!partitaiva.Value.ToString.Trim.Substring(2)

                        End If

                        XMLWriter1.WriteStartElement("DatiAnagrafici")

                        ' IdFiscaleIVA and CodiceFiscale are each written only when the field is
                        ' set, so a client with only a tax code gets no VAT block.
                        If rsCliente!partitaiva.Value <> "" Then
                            XMLWriter1.WriteStartElement("IdFiscaleIVA")
                            XMLWriter1.WriteElementString("IdPaese", IdPaese)
                            XMLWriter1.WriteElementString("IdCodice", partitaiva)
                            XMLWriter1.WriteEndElement()

                        End If

                        If rsCliente!codicefiscale.Value <> "" Then

                            XMLWriter1.WriteElementString("CodiceFiscale", rsCliente!codicefiscale.Value)

                        End If


                        XMLWriter1.WriteStartElement("Anagrafica")

                        ' A 16-character tax code together with a filled second name field is
                        ' treated as a person: the second field goes to Nome and the first to
                        ' Cognome. Otherwise both fields are joined into Denominazione.
                        If rsCliente!codicefiscale.Value.ToString.Trim.Length <> 16 Or rsCliente!ragione2.Value.ToString.Trim.Length = 0 Then
                            XMLWriter1.WriteElementString("Denominazione", PulisciDaCaratteriSpecialiFE(rsCliente!ragione.Value & " " & rsCliente!ragione2.Value).Trim)
                        Else
                            XMLWriter1.WriteElementString("Nome", PulisciDaCaratteriSpecialiFE(rsCliente!ragione2.Value))
                            XMLWriter1.WriteElementString("Cognome", PulisciDaCaratteriSpecialiFE(rsCliente!ragione.Value))
                        End If

                        XMLWriter1.WriteEndElement()


                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "RegimeFiscale", "")

                        XMLWriter1.WriteEndElement()

                        XMLWriter1.WriteStartElement("Sede")
                        XMLWriter1.WriteElementString("Indirizzo", PulisciDaCaratteriSpecialiFE(rsCliente!Indirizzo.Value))
                        If rsCliente!NumeroCivico.Value.ToString <> "" Then
                            XMLWriter1.WriteElementString("NumeroCivico", PulisciDaCaratteriSpecialiFE(rsCliente!NumeroCivico.Value.ToString))
                        End If
                        ' Foreign sellers, detected by an IdPaese other than IT, get the postcode
                        ' 00000 in place of the stored one.
                        If IdPaese = "IT" Then
                            XMLWriter1.WriteElementString("CAP", rsCliente!cap.Value)
                        Else
                            XMLWriter1.WriteElementString("CAP", "00000")
                        End If

                        XMLWriter1.WriteElementString("Comune", rsCliente!citta.Value)
                        XMLWriter1.WriteElementString("Provincia", rsCliente!Provincia.Value.ToString.ToUpper)
                        XMLWriter1.WriteElementString("Nazione", IdPaese)
                        XMLWriter1.WriteEndElement()
                    End If

                    XMLWriter1.WriteEndElement()

                    XMLWriter1.WriteStartElement("CessionarioCommittente")

                    ' In the normal case the client is the buyer, built by the same rules as the
                    ' swapped seller above: VAT split, optional tax ids, person-or-company naming
                    ' and the foreign postcode.
                    If rsTesta.Fields("Soggettoemittente").Value = 0 Then
                        'Soggetto emittente è il cliente e non il committente

                        cfilpIntestazioneEmittenteinvoice = False

                        IdPaese = "IT"

                        partitaiva = rsCliente!partitaiva.Value.ToString.Trim

                        If rsCliente!partitaiva.Value.ToString.Length > 3 AndAlso IsNumeric(rsCliente!partitaiva.Value.ToString.Substring(0, 2).Trim) = False Then
                            IdPaese = rsCliente!partitaiva.Value.ToString.ToUpper.Substring(0, 2).Trim
                            partitaiva = rsCliente!partitaiva.Value.ToString.Trim.Substring(2)

                        End If

                        XMLWriter1.WriteStartElement("DatiAnagrafici")

                        If rsCliente!partitaiva.Value <> "" Then
                            XMLWriter1.WriteStartElement("IdFiscaleIVA")
                            XMLWriter1.WriteElementString("IdPaese", IdPaese)
                            XMLWriter1.WriteElementString("IdCodice", partitaiva)

                            XMLWriter1.WriteEndElement()

                        End If

                        If rsCliente!codicefiscale.Value <> "" Then

                            XMLWriter1.WriteElementString("CodiceFiscale", rsCliente!codicefiscale.Value)

                        End If

                        XMLWriter1.WriteStartElement("Anagrafica")
                        If rsCliente!codicefiscale.Value.ToString.Trim.Length <> 16 Or rsCliente!ragione2.Value.ToString.Trim.Length = 0 Then
                            XMLWriter1.WriteElementString("Denominazione", PulisciDaCaratteriSpecialiFE(rsCliente!ragione.Value & " " & rsCliente!ragione2.Value).Trim)
                        Else
                            XMLWriter1.WriteElementString("Nome", PulisciDaCaratteriSpecialiFE(rsCliente!ragione2.Value))
                            XMLWriter1.WriteElementString("Cognome", PulisciDaCaratteriSpecialiFE(rsCliente!ragione.Value))

                        End If

                        XMLWriter1.WriteEndElement()

                        XMLWriter1.WriteEndElement()

                        XMLWriter1.WriteStartElement("Sede")
                        XMLWriter1.WriteElementString("Indirizzo", PulisciDaCaratteriSpecialiFE(rsCliente!Indirizzo.Value))
                        If rsCliente!NumeroCivico.Value.ToString <> "" Then
                            XMLWriter1.WriteElementString("NumeroCivico", PulisciDaCaratteriSpecialiFE(rsCliente!NumeroCivico.Value.ToString))
                        End If
                        If IdPaese = "IT" Then
                            XMLWriter1.WriteElementString("CAP", rsCliente!cap.Value)
                        Else
                            XMLWriter1.WriteElementString("CAP", "00000")
                        End If

                        XMLWriter1.WriteElementString("Comune", rsCliente!citta.Value)
                        XMLWriter1.WriteElementString("Provincia", rsCliente!Provincia.Value.ToString.ToUpper)
                        XMLWriter1.WriteElementString("Nazione", IdPaese)
                        XMLWriter1.WriteEndElement()

                    Else
                        XMLWriter1.WriteStartElement("DatiAnagrafici")

                        XMLWriter1.WriteStartElement("IdFiscaleIVA")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "IdPaese", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "IdCodice", "")
                        XMLWriter1.WriteEndElement()
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "CodiceFiscale", "")
                        XMLWriter1.WriteStartElement("Anagrafica")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Denominazione", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Nome", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Cognome", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Titolo", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "CodEORI", "")

                        XMLWriter1.WriteEndElement()


                        XMLWriter1.WriteEndElement()
                        XMLWriter1.WriteStartElement("Sede")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Indirizzo", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "NumeroCivico", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "CAP", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Comune", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Provincia", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Nazione", "")

                        XMLWriter1.WriteEndElement()
                    End If
                    XMLWriter1.WriteEndElement()


                    ' Only for invoices issued by the client side: the third-party block repeats
                    ' the configured identity and then marks SoggettoEmittente as CC. This comes
                    ' after the buyer block, in the order the header needs.
                    If CBool(rsTesta.Fields("soggettoemittente").Value) Then
                        XMLWriter1.WriteStartElement("TerzoIntermediarioOSoggettoEmittente")
                        XMLWriter1.WriteStartElement("DatiAnagrafici")

                        XMLWriter1.WriteStartElement("IdFiscaleIVA")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "IdPaese", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "IdCodice", "")
                        XMLWriter1.WriteEndElement()
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "CodiceFiscale", "")
                        XMLWriter1.WriteStartElement("Anagrafica")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Denominazione", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Nome", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Cognome", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "Titolo", "")
                        LEggiScriviXML(percorsoFileConfigurazione, XMLWriter1, "CodEORI", "")

                        XMLWriter1.WriteEndElement()

                        XMLWriter1.WriteEndElement()
                        XMLWriter1.WriteEndElement()
                        XMLWriter1.WriteElementString("SoggettoEmittente", "CC")
                    End If
                    XMLWriter1.WriteEndElement()
                    XMLWriter1.WriteStartElement("FatturaElettronicaBody")
                    XMLWriter1.WriteStartElement("DatiGenerali")
                    XMLWriter1.WriteStartElement("DatiGeneraliDocumento")
                    ' The document type, the date formatted by DataXML and the full invoice number
                    ' all come from the reloaded header row.
                    XMLWriter1.WriteElementString("TipoDocumento", rsPagamento!tipodocumentofe.Value.ToString)
                    XMLWriter1.WriteElementString("Divisa", "EUR")
                    XMLWriter1.WriteElementString("Data", DataXML(rsPagamento!datadoc.Value))
                    XMLWriter1.WriteElementString("Numero", rsPagamento!nfattura_completo.Value)

                    ' Up to two withholdings, each written only when its amount is nonzero, with
                    ' the amount signed by segno2 and the rate left unsigned.
                    If rsPagamento!ImportoRitenuta.Value <> 0 Then
                        XMLWriter1.WriteStartElement("DatiRitenuta")
                        XMLWriter1.WriteElementString("TipoRitenuta", rsPagamento!tiporitenuta.Value)
                        XMLWriter1.WriteElementString("ImportoRitenuta", Format(rsPagamento!Importoritenuta.Value * segno2, formato).Replace(",", "."))
                        XMLWriter1.WriteElementString("AliquotaRitenuta", Format(rsPagamento!AliquotaRitenuta.Value, formato).Replace(",", "."))
                        XMLWriter1.WriteElementString("CausalePagamento", rsPagamento!CausalePagamentoritenuta.Value)
                        XMLWriter1.WriteEndElement()
                    End If
                    If rsPagamento!ImportoRitenuta1.Value <> 0 Then
                        XMLWriter1.WriteStartElement("DatiRitenuta")
                        XMLWriter1.WriteElementString("TipoRitenuta", rsPagamento!tiporitenuta1.Value)
                        XMLWriter1.WriteElementString("ImportoRitenuta", Format(rsPagamento!Importoritenuta1.Value * segno2, formato).Replace(",", "."))
                        XMLWriter1.WriteElementString("AliquotaRitenuta", Format(rsPagamento!AliquotaRitenuta1.Value, formato).Replace(",", "."))
                        XMLWriter1.WriteElementString("CausalePagamento", rsPagamento!CausalePagamentoritenuta1.Value)
                        XMLWriter1.WriteEndElement()
                    End If


                    If rsPagamento!impostadibollo.Value <> 0 Then
                        XMLWriter1.WriteStartElement("DatiBollo")
                        ' Stamp duty is written when nonzero. BolloVirtuale appears only when the
                        ' field is exactly "SI".
                        If rsPagamento!BolloVirtuale.Value = "SI" Then
                            XMLWriter1.WriteElementString("BolloVirtuale", rsPagamento!BolloVirtuale.Value)
                        End If
                        XMLWriter1.WriteElementString("ImportoBollo", Format(rsPagamento!impostadibollo.Value * segno2, formato).Replace(",", "."))
                        XMLWriter1.WriteEndElement()
                    End If
                    If rsPagamento!totalesconto.Value <> 0 Then
                        XMLWriter1.WriteStartElement("ScontoMaggiorazione")
                        XMLWriter1.WriteElementString("Tipo", "SC")
                        ' Percentuale is added only when the discount text ends in %: "5%" writes
                        ' 5. The amount is always written, signed by segno2.
                        If Strings.Right(rsPagamento!sconto.Value, 1) = "%" Then
                            XMLWriter1.WriteElementString("Percentuale", Format(CdblX(Strings.Left(rsPagamento!sconto.Value, rsPagamento!sconto.Value.ToString.Length - 1)), formato).Replace(",", "."))
                        End If
                        XMLWriter1.WriteElementString("Importo", Format(rsPagamento!totalesconto.Value * segno2, formato).Replace(",", "."))
                        XMLWriter1.WriteEndElement()
                    End If
                    ' Total = CalcolaTotaleFattura minus the discount with VAT, minus stamp duty,
                    ' signed, then minus Arrotondamento. With 1002.00, no discount, 2.00 duty,
                    ' rounding 0.30 and sign 1: 1000.00, Arrotondamento -0.30, total 1000.30.
                    Dim ImportoTotaleDocumento As Decimal = CalcolaTotaleFattura(rsTesta)

                    ImportoTotaleDocumento -= Nulloto0(rsPagamento!totalescontoconiva.Value)
                    ImportoTotaleDocumento -= rsPagamento!impostadibollo.Value
                    ImportoTotaleDocumento *= segno2
                    Dim Arrotondamento As Decimal = rsPagamento!arrotondamento.Value * -1 * segno2
                    ImportoTotaleDocumento -= Arrotondamento
                    XMLWriter1.WriteElementString("ImportoTotaleDocumento", Format(ImportoTotaleDocumento, formato).Replace(",", "."))
                    XMLWriter1.WriteElementString("Arrotondamento", Format(Arrotondamento, formato).Replace(",", "."))

                    ' When the header has no causale text, the description of the transport
                    ' causale from causalimovimenti is used, and stays "" if that id is not found.
                    Dim Causale As String = rsPagamento!causale_d.Value
                    If Causale = "" Then
                        rsDicitura.Open("select * from causalimovimenti where id=" & CdblX(rsPagamento!Causaletrasporto.Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If rsDicitura.BOF = False Then
                            Causale = rsDicitura!descrizione.Value
                        End If
                        rsDicitura.Close()
                    End If

                    'DESCRIZIONE CAUSALE FATTURA
                    XMLWriter1.WriteElementString("Causale", Causale)
                    ' Each paragraph of the extra causale is cut into 200-character pieces, and
                    ' each piece is cleaned and written as its own Causale when not blank: a
                    ' 450-character paragraph gives pieces of 200, 200 and 50.
                    If rsPagamento!causaleaggiuntivafe.Value <> "" Then
                        Dim paragrafi() As String = rsPagamento!causaleaggiuntivafe.Value.ToString.Split(vbCrLf)
                        For Each Stringa As String In paragrafi
                            For n As Integer = 1 To Stringa.Length Step 200
                                If PulisciDaCaratteriSpecialiFE(Mid(Stringa, n, 200)).Trim.Length > 0 Then
                                    XMLWriter1.WriteElementString("Causale", PulisciDaCaratteriSpecialiFE(Mid(Stringa, n, 200)).Trim)
                                End If
                            Next
                        Next
                    End If
                    XMLWriter1.WriteEndElement()

                    ' DatiOrdineAcquisto is written when an order number, a CIG or a CUP exists,
                    ' and inside it each child tag appears only for its own filled field.
                    If rsPagamento!nordine.Value.ToString <> "" Or rsPagamento!codicecig.Value.ToString <> "" Or rsPagamento!codicecup.Value.ToString <> "" Then

                        XMLWriter1.WriteStartElement("DatiOrdineAcquisto")

                        If rsPagamento!nordine.Value <> "" Then
                            XMLWriter1.WriteElementString("IdDocumento", rsPagamento!nordine.Value)
                        End If
                        If IsDate(rsPagamento!dataordine.Value) Then
                            XMLWriter1.WriteElementString("Data", DataXML(rsPagamento!dataordine.Value))
                        End If
                        If rsPagamento!numitemordine.Value <> "" Then
                            XMLWriter1.WriteElementString("NumItem", rsPagamento!numitemordine.Value)
                        End If

                        If rsPagamento!CodiceCUP.Value <> "" Then
                            XMLWriter1.WriteElementString("CodiceCUP", rsPagamento!CodiceCUP.Value)
                        End If
                        If rsPagamento!codicecig.Value <> "" Then
                            XMLWriter1.WriteElementString("CodiceCIG", rsPagamento!CodiceCIG.Value)
                        End If
                        XMLWriter1.WriteEndElement()
                    End If

                    ' For an agreement reference, every line with a non-blank description gets a
                    ' RiferimentoNumeroLinea, counted 1, 2, 3 in the line order used for the
                    ' detail lines, followed by the agreement id.
                    If rsPagamento!DatiConvenzioneIdDocuemnto.Value.ToString <> "" Then
                        XMLWriter1.WriteStartElement("DatiConvenzione")

                        rsDescr.Open("select * from " & tabellafArticoli & " where numrecdati=" & rsPagamento!idnumber.Value & " ORDER BY idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        Dim nriga As Integer = 0
                        While rsDescr.EOF = False
                            If rsDescr!descrizione.Value.ToString.Trim <> "" Then
                                nriga += 1
                                XMLWriter1.WriteElementString("RiferimentoNumeroLinea", nriga)
                            End If
                            rsDescr.MoveNext()

                        End While
                        rsDescr.Close()

                        XMLWriter1.WriteElementString("IdDocumento", rsPagamento!DatiConvenzioneIdDocuemnto.Value)
                        XMLWriter1.WriteEndElement()
                    End If
                    ' A linked invoice is written only when both its id and a valid date are
                    ' present.
                    If rsPagamento!DatiFattureCollegateIdDocumento.Value.ToString <> "" And IsDate(rsPagamento!DatiFattureCollegateData.Value) Then
                        XMLWriter1.WriteStartElement("DatiFattureCollegate")
                        XMLWriter1.WriteElementString("IdDocumento", rsPagamento!DatiFattureCollegateIdDocumento.Value)
                        XMLWriter1.WriteElementString("Data", DataXML(rsPagamento!DatiFattureCollegateData.Value))
                        XMLWriter1.WriteEndElement()
                    End If


                    'elenco ddt di riferimento
                    Dim nriga3 As Integer = 0
                    Dim riferimentodocumenti1 As String = "RIF. DDT "
                    Dim riferimentodocumenti2 As String = " DEL "

                    rsDescr.Open("select * from " & tabellafArticoli & " where numrecdati=" & rsPagamento!idnumber.Value & " ORDER BY idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    While rsDescr.EOF = False
                        If rsDescr!descrizione.Value.ToString.Trim <> "" Then
                            nriga3 += 1


                            If rsDescr!descrizione.Value.ToString.ToUpper Like riferimentodocumenti1 & "*" Then
                                Dim inizioNumddt As Integer
                                Dim inizioDataDdt As Integer

                                inizioNumddt = InStr(rsDescr!descrizione.Value.ToString.ToUpper, riferimentodocumenti1, CompareMethod.Binary)
                                inizioDataDdt = InStr(rsDescr!descrizione.Value.ToString.ToUpper, riferimentodocumenti2, CompareMethod.Binary)

                                If inizioNumddt > 0 And inizioDataDdt > 0 Then
                                    ' InStr is 1-based. For "RIF. DDT 12 DEL dd/mm/yyyy" the
                                    ' prefix sits at 1 and " DEL " at 12, so the number is 2
                                    ' characters from index 9 ("12") and the date is everything
                                    ' from index 16.
                                    Dim numerodocumentoddt As String = rsDescr!descrizione.Value.ToString.Substring(inizioNumddt + riferimentodocumenti1.Length - 1, inizioDataDdt - (inizioNumddt + riferimentodocumenti1.Length))
                                    Dim dataddt As String = rsDescr!descrizione.Value.ToString.Substring(inizioDataDdt + riferimentodocumenti2.Length - 1)
                                    ' intestazione e riferimemto
                                    XMLWriter1.WriteStartElement("DatiDDT")
                                    XMLWriter1.WriteElementString("NumeroDDT", numerodocumentoddt)
                                    XMLWriter1.WriteElementString("DataDDT", DataXML(dataddt))
                                    XMLWriter1.WriteElementString("RiferimentoNumeroLinea", nriga3)

                                    ' The inner loop goes forward through the later lines. When it
                                    ' meets another delivery-note line it undoes that count, steps
                                    ' back one row and closes the current block, so the outer loop
                                    ' picks that line up next.
                                    rsDescr.MoveNext()
                                    While rsDescr.EOF = False

                                        If rsDescr!descrizione.Value <> "" Then

                                            nriga3 += 1
                                            If rsDescr!descrizione.Value.ToString.ToUpper Like riferimentodocumenti1 & "*" Then
                                                'ci sono 2 ddt
                                                nriga3 -= 1

                                                rsDescr.MovePrevious()
                                                XMLWriter1.WriteEndElement()
                                                Exit While

                                            End If
                                            XMLWriter1.WriteElementString("RiferimentoNumeroLinea", nriga3)
                                        End If
                                        rsDescr.MoveNext()
                                    End While

                                End If
                            End If


                        End If

                        ' Reaching the end inside the inner loop leaves a DatiDDT block open; the
                        ' Else closes it. A normal pass just moves to the next row.
                        If rsDescr.EOF = False Then
                            rsDescr.MoveNext()
                        Else
                            XMLWriter1.WriteEndElement()
                        End If


                    End While
                    rsDescr.Close()

                    ' Closes DatiGenerali, which was opened before DatiGeneraliDocumento and still
                    ' wraps the order, agreement, linked-invoice and delivery-note blocks.
                    XMLWriter1.WriteEndElement()

                    '  ****scrivi dettaglio articoli
                    XMLWriter1.WriteStartElement("DatiBeniServizi")
                    rsDescr.Open("select * from " & tabellafArticoli & " where numrecdati=" & rsPagamento!idnumber.Value & " ORDER BY idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    ' nrighes numbers every DettaglioLinee, and the expense lines below continue
                    ' the count, so NumeroLinea is unique across goods and expenses.
                    nrighes = 0
                    Dim allegacondiToolStripMenuItem As Boolean = False
                    Dim importo As Decimal = 0
                    Dim aliquotanotax0 As Single = 0
                    Dim aliquotanonzero As Single = 0
                    Dim n2 As Integer = 0
                    ' VAT summary groups kept in parallel arrays with slots 0 to 10. Grouping
                    ' starts at slot 1, so at most ten distinct groups fit, and n2 is the number
                    ' in use.
                    Dim riepilogoivaAliquota(10) As Single
                    Dim riepilogoivaAliquotaIva(10) As Single
                    Dim riepilogoivaNatura(10) As String
                    Dim riepilogoivaImponibile(10) As Double
                    Dim riepilogoivaimposta(10) As Double
                    Dim riepilogoivaRiferimentoNormativo(10) As String
                    inputFor.Articoli = New List(Of Welvovik.FattureInCloud.Articolo)
                    Do Until rsDescr.EOF
                        If rsDescr!descrizione.Value <> "" Then
                            'Aggiunta riga dettaglio
                            nrighes += 1
                            XMLWriter1.WriteStartElement("DettaglioLinee")
                            ' Quantità2, when nonzero, replaces Quantità. Either one is signed by
                            ' segno2 and rounded by Arrot to four decimals.
                            Dim quantita1 As Decimal = Arrot(rsDescr!Quantità.Value * segno2, 0.0001D, 0)
                            If Nulloto0(rsDescr!Quantità2.Value) <> 0 Then
                                quantita1 = Arrot(rsDescr!Quantità2.Value * segno2, 0.0001D, 0)
                            End If
                            ' The flat discount value is spread over the quantity: price 10,
                            ' discount value 6 and quantity 3 give 8. A zero quantity divides by 1
                            ' instead.
                            Dim prezzounitario2 As Double = rsDescr!prezzo_unitario.Value - (Nulloto0(rsDescr!scontovalore.Value) / IIf(quantita1 = 0, 1, quantita1))

                            If trattamentosenzaiva Then
                                prezzounitario2 = prezzounitario2 / (1 + CercaCodiceIva(CInt(Nulloto0(rsDescr!aliquota.Value))) / 100)
                            End If

                            ' The unit price is rounded through formato5 and parsed back, so the
                            ' total below is computed from the same figure that is written.
                            prezzounitario2 = CdblX(Format(prezzounitario2, formato5).Replace(",", "."))
                            Dim prezzoscontato2 As Decimal

                            ' The four percentage discounts are applied one after another: 100
                            ' with 10% and 5% gives 100 × 0.90 × 0.95 = 85.5, and quantity 2 gives
                            ' a PrezzoTotale of 171.
                            prezzoscontato2 = prezzounitario2 * (1 - (Nulloto0(rsDescr!sconto1.Value) / 100)) * (1 - (Nulloto0(rsDescr!sconto2.Value) / 100)) * (1 - (Nulloto0(rsDescr!sconto3.Value) / 100)) * (1 - (Nulloto0(rsDescr!sconto4.Value) / 100))
                            Dim prezzototale2 As Double = quantita1 * prezzoscontato2

                            XMLWriter1.WriteElementString("NumeroLinea", nrighes)


                            ' A CodiceArticolo block with type Interno is written only for lines
                            ' that have an article code.
                            If rsDescr!codice.Value.ToString <> "" Then
                                XMLWriter1.WriteStartElement("CodiceArticolo")
                                XMLWriter1.WriteElementString("CodiceTipo", "Interno")
                                XMLWriter1.WriteElementString("CodiceValore", PulisciDaCaratteriSpecialiFE(rsDescr!codice.Value))
                                XMLWriter1.WriteEndElement()
                            End If

                            If rsDescr!descrizione.Value <> "" Then
                                XMLWriter1.WriteElementString("Descrizione", PulisciDaCaratteriSpecialiFE(rsDescr!descrizione.Value))
                            End If
                            XMLWriter1.WriteElementString("Quantita", Format(quantita1, formato5).Replace(",", "."))
                            Dim um1 As String = rsDescr!um.Value
                            ' When the second quantity is used, the unit changes to the article's
                            ' um2 from magazz if it has one, matching the quantity written above.
                            If Nulloto0(rsDescr!Quantità2.Value) <> 0 Then

                                rsDettagli.Open("Select * from magazz where codice='" & Rp(rsDescr!codice.Value) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                If rsDettagli.BOF = False Then
                                    If rsDettagli!um2.Value <> "" Then
                                        um1 = rsDettagli!um2.Value
                                    End If
                                End If
                                rsDettagli.Close()
                            End If

                            If um1 <> "" Then
                                XMLWriter1.WriteElementString("UnitaMisura", um1)
                            End If

                            ' The period dates come from the header, so every line of the invoice
                            ' carries the same period.
                            If IsDate(rsPagamento!DataInizioPeriodo.Value) Then
                                XMLWriter1.WriteElementString("DataInizioPeriodo", DataXML(rsPagamento!DataInizioPeriodo.Value))
                            End If
                            If IsDate(rsPagamento!DataFinePeriodo.Value) Then
                                XMLWriter1.WriteElementString("DataFinePeriodo", DataXML(rsPagamento!DataFinePeriodo.Value))
                            End If

                            XMLWriter1.WriteElementString("PrezzoUnitario", Format(prezzounitario2, formato5).Replace(",", "."))
                            ' One ScontoMaggiorazione per nonzero discount column, written
                            ' unsigned. These are the percentages already folded into PrezzoTotale
                            ' above.
                            For n As Integer = 1 To 4
                                If Nulloto0(rsDescr.Fields("sconto" & n).Value) <> 0 Then
                                    XMLWriter1.WriteStartElement("ScontoMaggiorazione")
                                    XMLWriter1.WriteElementString("Tipo", "SC")
                                    XMLWriter1.WriteElementString("Percentuale", Format(rsDescr.Fields("sconto" & n).Value, formato).Replace(",", "."))
                                    XMLWriter1.WriteEndElement()
                                End If
                            Next

                            XMLWriter1.WriteElementString("PrezzoTotale", Format(prezzototale2, formato5).Replace(",", "."))
                            ' importo keeps a running sum of PrezzoTotale over the goods and
                            ' expense lines.
                            importo += prezzototale2

                            Dim varID1 As Single

                            ' CercaCodiceIva turns the line's VAT code into a percentage, which is
                            ' written as AliquotaIVA and reused for grouping and for the tax.
                            varID1 = CercaCodiceIva(CInt(Nulloto0(rsDescr!aliquota.Value)))
                            XMLWriter1.WriteElementString("AliquotaIVA", Format(varID1, formato).Replace(",", "."))

                            ' Every line is flagged for withholding when the first withholding
                            ' amount is nonzero; the second withholding does not set the flag.
                            If rsPagamento!ImportoRitenuta.Value <> 0 Then
                                XMLWriter1.WriteElementString("Ritenuta", "SI")
                            End If

                            ' Natura is looked up in tab_iva by the code and written only when not
                            ' empty, which normally means zero-rate codes.
                            Dim NaturaIva As String = PrimoCampoPrimoRecord("select natura from tab_iva where codice=" & Nulloto0(rsDescr!aliquota.Value), Nothing)


                            If NaturaIva <> "" Then
                                XMLWriter1.WriteElementString("Natura", NaturaIva)
                            End If


                            ' Tracks the highest rate seen and its code. Because the comparison is
                            ' >=, the later line wins a tie, and an invoice with only 0% lines
                            ' still ends up with the last line's code.
                            If varID1 >= aliquotanonzero Then
                                aliquotanonzero = varID1
                                aliquotanotax0 = rsDescr.Fields("aliquota").Value
                            End If
                            If varID1 = 0 And prezzounitario2 = 0 Then
                                allegacondiToolStripMenuItem = True
                            End If
                            If rsDescr.Fields("numeroseriale").Value.ToString > "" Then
                                XMLWriter1.WriteStartElement("AltriDatiGestionali")
                                XMLWriter1.WriteElementString("TipoDato", "NSeriale")
                                XMLWriter1.WriteElementString("RiferimentoTesto", PulisciDaCaratteriSpecialiFE(rsDescr.Fields("numeroseriale").Value))
                                XMLWriter1.WriteEndElement()
                            End If
                            If rsDescr.Fields("lotto").Value.ToString > "" Then
                                XMLWriter1.WriteStartElement("AltriDatiGestionali")
                                XMLWriter1.WriteElementString("TipoDato", "Lotto")
                                XMLWriter1.WriteElementString("RiferimentoTesto", PulisciDaCaratteriSpecialiFE(rsDescr.Fields("lotto").Value))
                                XMLWriter1.WriteEndElement()
                            End If

                            If IsDate(rsDescr.Fields("datascadenza").Value.ToString) Then
                                XMLWriter1.WriteStartElement("AltriDatiGestionali")
                                XMLWriter1.WriteElementString("TipoDato", "ScadLotto")
                                XMLWriter1.WriteElementString("RiferimentoData", DataXML(rsDescr.Fields("datascadenza").Value))
                                XMLWriter1.WriteEndElement()
                            End If

                            XMLWriter1.WriteEndElement()

                            'Raggruppamento per IVA

                            Dim trovato As Boolean = False
                            ' Goods lines group by VAT code: a matching code adds taxable and tax
                            ' (PrezzoTotale × rate / 100). Otherwise a new slot stores the code,
                            ' rate, nature and, for a zero rate, the tab_iva description as the
                            ' legal reference.
                            For I1 As Integer = 1 To n2
                                If riepilogoivaAliquota(I1) = rsDescr!aliquota.Value Then
                                    riepilogoivaImponibile(I1) += prezzototale2
                                    riepilogoivaimposta(I1) += prezzototale2 * varID1 / 100
                                    trovato = True
                                    Exit For

                                End If
                            Next
                            If trovato = False Then
                                n2 += 1
                                riepilogoivaAliquota(n2) = rsDescr!aliquota.Value
                                riepilogoivaAliquotaIva(n2) = varID1
                                riepilogoivaNatura(n2) = NaturaIva
                                riepilogoivaImponibile(n2) = prezzototale2
                                riepilogoivaimposta(n2) = prezzototale2 * varID1 / 100
                                If varID1 = 0 Then
                                    riepilogoivaRiferimentoNormativo(n2) = PrimoCampoPrimoRecord("select descrizione from tab_iva where codice=" & Nulloto0(rsDescr!aliquota.Value), Nothing)
                                Else
                                    riepilogoivaRiferimentoNormativo(n2) = ""
                                End If

                            End If

                            ' The cloud article takes the raw quantity, without segno2 or
                            ' Quantità2, and one combined discount: 10% and 5% give 100 - 100 ×
                            ' 0.90 × 0.95 = 14.5.
                            Dim Articolo0 As New Welvovik.FattureInCloud.Articolo
                            Articolo0.ProductId = rsDescr!IdArticolo.Value
                            Articolo0.code = rsDescr!codice.Value
                            Articolo0.Name = rsDescr!descrizione.Value
                            Articolo0.Qty = rsDescr!quantità.Value
                            Articolo0.Category = ""
                            Articolo0.netPrice = prezzounitario2
                            Articolo0.VarID = rsDescr!aliquota.Value
                            Articolo0.Discount = 100 - 100 * (1 - rsDescr!sconto1.Value / 100) * (1 - rsDescr!sconto2.Value / 100) * (1 - rsDescr!sconto3.Value / 100) * (1 - rsDescr!sconto4.Value / 100)
                            Articolo0.Measure = rsDescr!um.Value
                            inputFor.Articoli.Add(Articolo0)
                        End If
                        rsDescr.MoveNext()

                    Loop
                    rsDescr.Close()
                    '  ****scrivi dettaglio articoli****
                    Dim totalespese As Double = 0

                    totalespese += rsPagamento!trasporto.Value
                    totalespese += rsPagamento!imballo.Value
                    totalespese += rsPagamento!spese.Value

                    '**********************************************************************************************************
                    'spese
                    Dim VociSpese() As String = {"trasporto", "imballo", "spese"}
                    ' Parallel arrays: header field names and the descriptions written for them,
                    ' matched by index.
                    Dim VociSpese1() As String = {"Spese di trasporto", "Spese d'imballo", "Spese accessorie"}


                    For i2 As Integer = 0 To VociSpese.Length - 1
                        ' Each nonzero expense becomes one line of quantity 1 typed AC. When
                        ' prices include VAT it is scaled by the highest rate found among the
                        ' goods.
                        If rsPagamento.Fields(VociSpese(i2)).Value <> 0 Then
                            nrighes += 1
                            XMLWriter1.WriteStartElement("DettaglioLinee")
                            Dim quantita1 As Decimal = 1

                            Dim prezzounitario2 As Double = rsPagamento.Fields(VociSpese(i2)).Value

                            If trattamentosenzaiva Then

                                prezzounitario2 = prezzounitario2 / ((1 + aliquotanonzero / 100))
                            End If
                            prezzounitario2 = CdblX(Format(prezzounitario2, formato5).Replace(",", "."))

                            Dim prezzototale2 As Double
                            prezzototale2 = CDbl(quantita1) * prezzounitario2

                            XMLWriter1.WriteElementString("NumeroLinea", nrighes)
                            XMLWriter1.WriteElementString("TipoCessionePrestazione", "AC")

                            XMLWriter1.WriteElementString("Descrizione", VociSpese1(i2))

                            XMLWriter1.WriteElementString("PrezzoUnitario", Format(prezzounitario2, formato5).Replace(",", "."))
                            XMLWriter1.WriteElementString("PrezzoTotale", Format(prezzototale2, formato5).Replace(",", "."))
                            importo += prezzototale2

                            Dim varID1 As Single

                            ' The rate written for an expense comes from the header's
                            ' aliquotaivamax, not from the rate used for scaling above.
                            varID1 = rsPagamento!aliquotaivamax.Value
                            XMLWriter1.WriteElementString("AliquotaIVA", Format(varID1, formato).Replace(",", "."))
                            XMLWriter1.WriteEndElement()

                            'Raggruppamento per IVA

                            Dim trovato As Boolean = False
                            ' An expense joins an existing group only when that group has the same
                            ' percentage and no nature. Otherwise a new group is created with that
                            ' percentage also stored as its code.
                            For I1 As Integer = 1 To n2
                                If riepilogoivaAliquotaIva(I1) = varID1 AndAlso riepilogoivaNatura(I1) = "" Then
                                    riepilogoivaImponibile(I1) += prezzototale2
                                    riepilogoivaimposta(I1) += prezzototale2 * varID1 / 100
                                    trovato = True
                                    Exit For

                                End If
                            Next
                            If trovato = False Then
                                n2 += 1
                                riepilogoivaAliquota(n2) = varID1
                                riepilogoivaAliquotaIva(n2) = varID1
                                riepilogoivaNatura(n2) = ""
                                riepilogoivaImponibile(n2) = prezzototale2
                                riepilogoivaimposta(n2) = prezzototale2 * varID1 / 100
                                ' If no goods line had a nonzero rate, the new expense group takes
                                ' the tab_iva description of the code recorded by the highest-rate
                                ' tracking as its legal reference.
                                If aliquotanonzero = 0 Then
                                    riepilogoivaRiferimentoNormativo(n2) = PrimoCampoPrimoRecord("select descrizione from tab_iva where codice=" & aliquotanotax0, Nothing)
                                Else
                                    riepilogoivaRiferimentoNormativo(n2) = ""

                                End If
                            End If

                        End If
                    Next i2
                    'spese fine
                    '*****************************************************************************************************

                    For i2 As Integer = 1 To n2
                        ' One DatiRiepilogo per group, in the order the groups were created, with
                        ' taxable and tax formatted to two decimals.
                        XMLWriter1.WriteStartElement("DatiRiepilogo")

                        XMLWriter1.WriteElementString("AliquotaIVA", Format(riepilogoivaAliquotaIva(i2), formato).Replace(",", "."))
                        If riepilogoivaNatura(i2) <> "" Then
                            XMLWriter1.WriteElementString("Natura", riepilogoivaNatura(i2))

                        End If

                        XMLWriter1.WriteElementString("ImponibileImporto", Format(riepilogoivaImponibile(i2), formato).Replace(",", "."))
                        XMLWriter1.WriteElementString("Imposta", Format(riepilogoivaimposta(i2), formato).Replace(",", "."))
                        Dim supp As Double = importo
                        If Nulloto0(rsPagamento!SplitPayment.Value) Then
                            XMLWriter1.WriteElementString("EsigibilitaIVA", "S")
                        Else
                            XMLWriter1.WriteElementString("EsigibilitaIVA", IIf(rsPagamento.Fields("EsigibilitaIVA").Value.ToString.Trim = "", "I", rsPagamento.Fields("EsigibilitaIVA").Value.ToString.Trim))
                        End If

                        ' Split payment groups with a nonzero rate take the header's reference or,
                        ' if that is blank, the default split-payment wording. All other groups
                        ' use the reference stored for the group, if any.
                        If (Nulloto0(rsPagamento!SplitPayment.Value) And riepilogoivaAliquotaIva(i2) <> 0) Then

                            If rsPagamento.Fields("RiferimentoNormativo").Value <> "" Then
                                XMLWriter1.WriteElementString("RiferimentoNormativo", rsPagamento.Fields("RiferimentoNormativo").Value)
                            Else
                                XMLWriter1.WriteElementString("RiferimentoNormativo", ParametriObjB.diciturasplitpayment)

                            End If
                        Else
                            If riepilogoivaRiferimentoNormativo(i2) <> "" Then

                                XMLWriter1.WriteElementString("RiferimentoNormativo", PulisciDaCaratteriSpecialiFE(riepilogoivaRiferimentoNormativo(i2)))
                            End If

                        End If

                        XMLWriter1.WriteEndElement()
                    Next

                    XMLWriter1.WriteEndElement()


                    XMLWriter1.WriteStartElement("DatiPagamento")

                    'CONDIZIONI DI PAGAMENTO

                    Dim iban As String = ""
                    Dim istitutofin As String = ""
                    ' TP02 is the default and TP01 is used when the payment record has more than
                    ' one instalment.
                    Dim CondizioniPag As String = "TP02"

                    ' Payment mode code, description, IBAN and bank come from the payment table.
                    ' If the code is not found they stay empty and ModalitaPagamento is written
                    ' blank.
                    rsDicitura.Open("select * from pagamento where codice=" & Nulloto0(rsPagamento!idpagamento.Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Dim IdPag1 As String = ""
                    Dim Des_Pag1 As String = ""
                    If rsDicitura.BOF = False Then
                        IdPag1 = rsDicitura!codice_fe.Value
                        Des_Pag1 = rsDicitura!descrizione.Value
                        iban = rsDicitura!ibanfe.Value
                        istitutofin = rsDicitura!istitutofinanziariofe.Value
                        If rsDicitura!nrate.Value > 1 Then
                            CondizioniPag = "TP01"
                        End If
                    End If
                    rsDicitura.Close()


                    inputFor.PaymentMethodID = 1954402
                    ' The second cloud invoice takes the same payment code, IBAN and bank, with
                    ' the company name from Parametri as beneficiary.
                    inputFor.PaymentMethod = IdPag1
                    inputFor.BankBeneficiary = Parametri!Ragionesoc.Value
                    inputFor.BankIban = iban
                    inputFor.BankName = istitutofin



                    XMLWriter1.WriteElementString("CondizioniPagamento", CondizioniPag)
                    'verifico la scadenza del pagamento, controllando il partitario
                    Dim partitario As New ADODB.Recordset
                    ' The client ledger rows for this document are matched by full number, year,
                    ' document wording, client and document id, in creation order.
                    condizioni = ""
                    condizioni = condizioni & "select * from partitarioclienti where true"
                    condizioni = condizioni & " And  numdoc='" & rsTesta!nfattura_completo.Value.ToString.Replace("'", "''") & "'"
                    condizioni = condizioni & " and year(data)=" & CDate(rsTesta!datadoc.Value).Year
                    condizioni = condizioni & " and Tipodocumento = '" & Rp(rsTesta!dizione.Value) & "'"
                    condizioni = condizioni & " and codcliente= " & rsTesta!codcliente.Value
                    condizioni = condizioni & " and iddocumento=" & rsTesta!IdNumber.Value
                    condizioni = condizioni & "  order by idnum"

                    partitario.Open(condizioni, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                    Dim totalenetto As Decimal = 0
                    ' The ledger totals are summed, then the cursor returns to the first row so
                    ' the instalments can be written in the branch below.
                    Do While partitario.EOF = False
                        totalenetto = totalenetto + partitario.Fields("totale").Value
                        partitario.MoveNext()
                    Loop
                    If partitario.BOF = False Then
                        partitario.MoveFirst()
                    End If
                    ' With no ledger rows, or totals that differ from the net due, one payment is
                    ' written: the whole net, due on the document date. Net 1000 with rows 500 and
                    ' 500 writes two instalments; rows 600 and 300 write the single payment.
                    If partitario.BOF = True OrElse rsPagamento!nettodapagare.Value <> totalenetto Then
                        XMLWriter1.WriteStartElement("DettaglioPagamento")
                        XMLWriter1.WriteElementString("ModalitaPagamento", IdPag1)

                        Dim cdata As String = rsPagamento!datadoc.Value
                        Dim nn As Decimal
                        nn = rsPagamento!nettodapagare.Value * segno2

                        XMLWriter1.WriteElementString("DataScadenzaPagamento", DataXML(cdata))
                        XMLWriter1.WriteElementString("ImportoPagamento", Format(nn, formato).Replace(",", "."))
                        If istitutofin <> "" Then
                            XMLWriter1.WriteElementString("IstitutoFinanziario", istitutofin)
                        End If
                        If iban <> "" Then
                            XMLWriter1.WriteElementString("IBAN", iban)
                        End If

                        'CodicePagamento
                        If Des_Pag1 <> "" Then
                            ' CodicePagamento gets the first 60 characters of the payment
                            ' description.
                            XMLWriter1.WriteElementString("CodicePagamento", Strings.Left(Des_Pag1, 60))
                        End If
                        XMLWriter1.WriteEndElement()
                        partitario.Close()
                    Else

                        Do Until partitario.EOF = True

                            ' Each ledger row gives one DettaglioPagamento with its own due date
                            ' and amount, signed by segno2, and the same mode, bank and IBAN.
                            Dim scadenza As String = Format(partitario.Fields("Scadenza").Value, "d")
                            Dim importo1 As Object = partitario.Fields("Totale").Value * segno2
                            XMLWriter1.WriteStartElement("DettaglioPagamento")

                            XMLWriter1.WriteElementString("ModalitaPagamento", IdPag1)


                            XMLWriter1.WriteElementString("DataScadenzaPagamento", DataXML(scadenza))
                            XMLWriter1.WriteElementString("ImportoPagamento", Format(importo1, formato).Replace(",", "."))

                            If istitutofin <> "" Then
                                XMLWriter1.WriteElementString("IstitutoFinanziario", istitutofin)
                            End If
                            If iban <> "" Then
                                XMLWriter1.WriteElementString("IBAN", iban)
                            End If

                            'CodicePagamento
                            If Des_Pag1 <> "" Then
                                XMLWriter1.WriteElementString("CodicePagamento", Strings.Left(Des_Pag1, 60))
                            End If
                            XMLWriter1.WriteEndElement()
                            partitario.MoveNext()
                        Loop
                        partitario.Close()
                    End If
                    XMLWriter1.WriteEndElement()
                    'invia allegato

                    If rsPagamento!filedaallegarealXml.Value.ToString.Trim <> "" Then
                        If System.IO.File.Exists(rsPagamento!filedaallegarealXml.Value) Then
                            XMLWriter1.WriteStartElement("Allegati")
                            XMLWriter1.WriteElementString("NomeAttachment", Path.GetFileName(rsPagamento!filedaallegarealXml.Value))

                            XMLWriter1.WriteElementString("Attachment", Convert.ToBase64String(System.IO.File.ReadAllBytes(rsPagamento!filedaallegarealXml.Value), Base64FormattingOptions.InsertLineBreaks))


                            XMLWriter1.WriteEndElement()
                        End If
                    End If
                    ' The last two closes end FatturaElettronicaBody and the root element, in
                    ' reverse order of opening, before the writer is flushed.
                    XMLWriter1.WriteEndElement()

                    XMLWriter1.WriteEndElement()


                    XMLWriter1.Flush()
                    Finally
                    XMLWriter1.Close()
                    End Try


                    'Copio il file XML nella cartella "ultima"
                    Dim percorsoFileSorgente As String = filexml
                    ' The finished file is copied to "ultima" like on the library path, then its
                    ' path and text are saved on the invoice. Here there is no Try, so a save
                    ' error leaves the handler.
                    Dim percorsoFileDestinazione As String = kk_percorsoradice & "\FatturaElettronicaXML\" & "ultima" & "\" & System.IO.Path.GetFileName(filexml)
                    File.Copy(percorsoFileSorgente, percorsoFileDestinazione)

                    fatturaDb.nomefilexml = filexml
                    fatturaDb.XML = IO.File.ReadAllText(filexml)
                    ctx.Fatturas.AddOrUpdate(fatturaDb)
                    ctx.SaveChanges()


                    ' Closed on every pass so the next invoice can reopen the same recordset
                    ' objects.
                    rsPagamento.Close()
                    rsCliente.Close()
                End If
                rsTesta.MoveNext()

            Loop
            rsTesta.Close()

            'Dopo aver creato tutte le fatture elettroniche, verifichiamo se nella cartella dove sono presenti le elettroniche
            'sono presenti piu di 10 file. 

            ' Dimmi il percorso della cartella che contiene i file
            Dim percorsoCartella As String = kk_percorsoradice & "\FatturaElettronicaXML\" & "ultima"

            ' Ottieni tutti i file nella cartella
            Dim tuttiIFile() As String = Directory.GetFiles(percorsoCartella)
            ' More than ten files in "ultima" are packed into a zip named with the current
            ' timestamp, placed in the same folder, and the originals are deleted, leaving only
            ' the zip.
            If tuttiIFile.Length > 10 Then
                Dim percorsoArchivio As String = Path.Combine(percorsoCartella, "Archivio_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".zip")

                Using archivio As ZipArchive = ZipFile.Open(percorsoArchivio, ZipArchiveMode.Create)
                    For Each percorsoFile As String In tuttiIFile

                        archivio.CreateEntryFromFile(percorsoFile, Path.GetFileName(percorsoFile), CompressionLevel.Optimal)
                    Next
                End Using
                For Each fileArchiviato As String In tuttiIFile
                    File.Delete(fileArchiviato)
                Next
                MsgBox("Creato file ZIP: " & percorsoArchivio)

            End If

            'Json file
            Dim fileJson As String = ""
            ' The whole worker, including the SDK documents queued on the library path, is written
            ' as indented JSON to a fixed file under the application folder, replacing any earlier
            ' content.
            fileJson = Newtonsoft.Json.JsonConvert.SerializeObject(ficworker, Newtonsoft.Json.Formatting.Indented)
            File.WriteAllText(My.Application.Info.DirectoryPath & "\FattureInCloud\JsonFattureInCloud.txt", fileJson)
            'USUAL FOLDER FILE NAME
            nomefile_public = filexml
            Dim percorso As String
            ' Rebuilds the year, month and day text with the same _S rule as the output folder,
            ' for the completion message only.
            percorso = "FatturazioneElettronicaXML" & "\" & CDate(data2).Year

            percorso = percorso & "\" & data2.Substring(3).Replace("/", "-")
            percorso = percorso & "\" & data2.Replace("/", "-")

            If (sender.Tag <> "massiva") Or (CdblX(idcliente.Text) <> 0) Then
                percorso = percorso & "_S"
            End If
            ' If any validation row was added, the error report is shown modally instead of the
            ' completion message.
            If frmrpt.griglia.Rows.Count > 0 Then
                frmrpt.ShowDialog()
                frmrpt.Dispose()
            Else
                MsgBox("Operazione completata. Fattura elettronica generata e salvata su " & percorso, MsgBoxStyle.Information)

            End If

        End Using
    End Sub

End Class
