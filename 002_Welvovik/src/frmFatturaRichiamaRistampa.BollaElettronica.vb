' Builds an electronic-invoice XML file in the FatturaElettronica v1.2 layout for the invoice
' selected in the grid, then stores the file path back on the invoice row. One click handler does
' all the work. It reads the invoice header, its lines and the customer through ADODB recordsets
' on the shared Conn, and takes the next value of the FATTURAELETTRONICA counter. It then writes
' the header, general data, DDT references, detail lines and VAT summaries through one
' XmlTextWriter, in schema order. The soggettoemittente flag decides which party comes from the
' customer record and which from LEggiScriviXML. Several passes over the lines count those with a
' description, so line references match the NumeroLinea values.
Imports Welvovik.MegaLibreriaVbnet.GbStampa
Imports System.Linq.Expressions
Imports Welvovik.MegaLibreriaVbnet

Imports System.Net.Mail
Imports System.IO.Compression
Imports FatturaElettronica.Services

Imports MegaConversione = MegaLibreriaVbnet.MegaConversioneLibreria2022

Partial Public Class frmFatturaRichiamaRistampa
    Inherits Form

    ''' <summary>
    ''' Handles the export menu item. Only the first selected grid row is exported. Elements must be
    ''' opened and closed in exactly the nesting order used below, because the writer streams
    ''' straight to disk and a misplaced WriteEndElement shifts every later element into the wrong
    ''' parent.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs)
        ' Table names used to build the queries. Header rows come from TipoDB and their lines from
        ' TipoDBRighe, joined by numrecdati = idnumber.
        Dim TipoDB As String = "fatturedati"
        Dim TipoDBRighe As String = "fatturearticoli"
        Dim Tipodoc As String = "pagamento"


        Dim scorpora As Boolean = False
        ' When Trattamentoivaadebito is 0, line and charge prices are treated as VAT-inclusive and
        ' the VAT is divided out later. For example, 122 at a 22 rate becomes 100.
        If Parametri.Fields("Trattamentoivaadebito").Value = 0 Then scorpora = True


        Dim listavariazioni As IList(Of Integer) = New List(Of Integer)
        Dim percorsoFileConfigurazione As String = ""

        Dim FatturaXmlOpzioni As FatturaElettronicaXML.TracciaFE = New FatturaElettronicaXML.TracciaFE
        ' Export options such as IdTrasmittente and Ufficio start from a default TracciaFE. They
        ' are replaced only when the stored parameter text is valid XML, so malformed settings
        ' fall back to the defaults instead of throwing.
        If IsValidXML(ParametriObj.traccia_fe) Then FatturaXmlOpzioni = DeserializeXMLtoObject(Of FatturaElettronicaXML.TracciaFE)(ParametriObj.traccia_fe)


        ' These recordsets are reused across steps. Each must be closed before it is reopened,
        ' which is why every Open below is paired with a Close, including the reuse of rsprog for
        ' the magazz lookup.
        Dim rsprog As New ADODB.Recordset, rsstp As New ADODB.Recordset, rsc As New ADODB.Recordset, rspagamento As New ADODB.Recordset, rscliente As New ADODB.Recordset, rsrighe As New ADODB.Recordset



        Dim nomefile As String = ""

        ' Format patterns for amounts (formato_val) and for quantities and unit prices
        ' (formato_pu). Every formatted number then goes through Replace(",", ".") because Format
        ' follows the current culture, and the XML needs a dot as the decimal separator.
        Dim formato_val As String = "0.#0"
        Dim formato_pu As String = "0.#00000"

        ' With no selected row there is nothing to export, and the method leaves before creating
        ' any folder or touching the counter.
        If griglia.SelectedRows.Count = 0 Then Exit Sub


        ' The output folder sits under kk_percorsoradice and is created on first use, so the
        ' XmlTextWriter below never fails for a missing directory.
        Dim cartella As String = kk_percorsoradice & "\BollaElettronicaXML"
        If Not System.IO.Directory.Exists(cartella) Then System.IO.Directory.CreateDirectory(cartella)


        ' Opens the header row for the selected idnumber. The progress bar is reset to the number
        ' of rows returned.
        rsstp.Open("Select * from " & TipoDB & " where idnumber=" & griglia.SelectedRows(0).Cells("idnumber").Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ProgressBar1.Value = 0 : ProgressBar1.Maximum = rsstp.RecordCount
        Do Until rsstp.EOF

            rsrighe.Open("select * from " & TipoDBRighe & " where numrecdati=" & rsstp.Fields("idnumber").Value & " ORDER BY idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            ' segnografico becomes -1 if any line has a negative quantity. It is then multiplied
            ' into quantities, withholdings, stamp duty, the header discount and the document
            ' total, so a credit-style document with quantity -2 is written with quantity 2 and
            ' positive amounts.
            Dim segnorighe As Integer = 0
            Dim segnografico As Integer = 1

            Do While Not rsrighe.EOF
                If rsrighe.Fields("quantità").Value < 0 Then segnorighe = -1
                rsrighe.MoveNext()
            Loop : rsrighe.Close()
            If segnorighe = -1 Then segnografico = -1


            ' rspagamento is a second recordset on the same header row. Most invoice fields are
            ' read from it, while rsstp drives the outer loop and supplies soggettoemittente and
            ' the total.
            rspagamento.Open("select * from " & TipoDB & " where idnumber=" & rsstp.Fields("idnumber").Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            ' The customer is found by codcliente. Its fields feed the destination code, the party
            ' that is not the company and the Denominazione or Nome/Cognome choice.
            rscliente.Open("select * from clienti where codice=" & rspagamento.Fields("codcliente").Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            ' A CIG code without an order number stops the export before the counter is touched or
            ' any file exists. This check must stay ahead of the progressive block so an aborted
            ' run consumes no number.
            If rspagamento.Fields("codicecig").Value.ToString <> "" And rspagamento.Fields("nordine").Value.ToString = "" Then
                MsgBox("Attenzione, in presenza di codice CIG, indicare il numero ordine in fattura", vbCritical)
                rspagamento.Close() : rscliente.Close() : rsstp.Close()
                Exit Sub
            End If

            'Calcolo Progressivo
            Dim Idprogressivo As Integer = 0
            ' Reads the FATTURAELETTRONICA counter, or inserts it at 0 on first use. It is
            ' incremented and written back before the XML is built, so a later exception still
            ' leaves the counter advanced even though the file is deleted.
            rsprog.Open("select * from progressivi1 where tipo='FATTURAELETTRONICA'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsprog.BOF Then
                Idprogressivo = rsprog.Fields("numero").Value
            Else
                Conn.Execute("insert into progressivi1 (tipo,numero) values ('FATTURAELETTRONICA',0)")
            End If
            rsprog.Close()

            Idprogressivo += 1
            Conn.Execute("update progressivi1 set numero=" & Idprogressivo & " where tipo='FATTURAELETTRONICA'")

            ' With the parameter on, the send progressive is derived from the document instead:
            ' numdoc * 100 plus the year Mod 2000. Mod binds tighter than + in VB, so numdoc 45 in
            ' a year ending in 07 gives 4507. The stored counter is still incremented above.
            If ParametriObjB.progressivoparlanteFatturaelettronica Then Idprogressivo = (rspagamento.Fields("numdoc").Value * 100 + Year(rspagamento.Fields("datadoc").Value) Mod 2000)

            ' The file name is IT plus the company VAT number plus the padded progressive. The
            ' same giust value is written as ProgressivoInvio, so the name and the content carry
            ' the same number.
            nomefile = cartella & "\IT" & Parametri.Fields("partitaiva").Value & "_" & giust(Idprogressivo, "0", 5) & ".xml"
            ' The writer creates the file immediately. The Try that follows guarantees a
            ' half-written file is closed and deleted if any step throws.
            Dim xmlw As New Xml.XmlTextWriter(nomefile, System.Text.Encoding.UTF8)
            Try
            xmlw.Formatting = System.Xml.Formatting.Indented

            'Dati trasmissione
            Dim tabella As String = ""
            ' Customers flagged anagraficapubblicaamministrazione get FPA12, all others FPR12. The
            ' value is used both as the versione attribute and as FormatoTrasmissione.
            If CBool(rscliente.Fields("anagraficapubblicaamministrazione").Value) Then tabella = "FPA12" Else tabella = "FPR12"

            xmlw.WriteStartDocument(True)
            ' Root element with the p prefix bound to the schema namespace. Every child element
            ' below is written unprefixed.
            xmlw.WriteStartElement("p", "FatturaElettronica", "http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2")
            xmlw.WriteAttributeString("versione", tabella)
            xmlw.WriteStartElement("FatturaElettronicaHeader")
            xmlw.WriteStartElement("DatiTrasmissione")
            xmlw.WriteStartElement("IdTrasmittente")
            xmlw.WriteElementString("IdPaese", "IT")
            xmlw.WriteElementString("IdCodice", FatturaXmlOpzioni.IdTrasmittente)
            xmlw.WriteEndElement()
            xmlw.WriteElementString("ProgressivoInvio", giust(Idprogressivo, "0", 5))
            xmlw.WriteElementString("FormatoTrasmissione", tabella)
            ' The destination code is trimmed and upper-cased from the customer record. An empty
            ' value is written as an empty element.
            xmlw.WriteElementString("CodiceDestinatario", rscliente.Fields("codicedestinatariopa").Value.ToString.Trim.ToUpper)
            xmlw.WriteEndElement()



            'Cedente / prestatore
            Dim controllecedente As Boolean = False : Dim tipoidAzienda As String = "" : Dim codicefiscaleciente As String = ""
            xmlw.WriteStartElement("CedentePrestatore")
            ' With soggettoemittente 0 the company is the seller and its data comes from
            ' LEggiScriviXML by tag name. Otherwise the customer record fills the seller and the
            ' company moves to the buyer and third-party sections.
            If rsstp.Fields("soggettoemittente").Value = 0 Then
                xmlw.WriteStartElement("DatiAnagrafici")
                'ID Fiscale IVA
                xmlw.WriteStartElement("IdFiscaleIVA")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "IdPaese", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "IdCodice", "")
                xmlw.WriteEndElement()
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "CodiceFiscale", "")
                xmlw.WriteStartElement("Anagrafica")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Denominazione", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Nome", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Cognome", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Titolo", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "CodEORI", "")
                xmlw.WriteEndElement()
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "AlboProfessionale", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "ProvinciaAlbo", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "NumeroIscrizioneAlbo", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "DataIscrizioneAlbo", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "RegimeFiscale", "")
                xmlw.WriteEndElement()
                'Sede
                xmlw.WriteStartElement("Sede")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Indirizzo", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "NumeroCivico", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "CAP", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Comune", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Provincia", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Nazione", "")
                xmlw.WriteEndElement()
                'IscrizRegImprese
                If FatturaXmlOpzioni.Ufficio <> "" Then
                    xmlw.WriteStartElement("IscrizioneREA")
                    LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Ufficio", "")
                    LEggiScriviXML(percorsoFileConfigurazione, xmlw, "NumeroREA", "")
                    LEggiScriviXML(percorsoFileConfigurazione, xmlw, "CapitaleSociale", "")
                    LEggiScriviXML(percorsoFileConfigurazione, xmlw, "SocioUnico", "")
                    LEggiScriviXML(percorsoFileConfigurazione, xmlw, "StatoLiquidazione", "")
                    xmlw.WriteEndElement()
                End If
                'Contatti
                xmlw.WriteStartElement("Contatti")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Telefono", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Email", "")
                xmlw.WriteEndElement()
                ' RiferimentoAmministrazione is taken from the customer but placed inside
                ' CedentePrestatore, after Contatti.
                If rscliente.Fields("RiferimentoAmministrazione").Value.ToString <> "" Then xmlw.WriteElementString("RiferimentoAmministrazione", rscliente.Fields("RiferimentoAmministrazione").Value)


            Else
                ' Splits an optional country prefix off the customer VAT number. If the value is
                ' longer than 3 and its first two characters are not numeric, they become IdPaese
                ' and the rest becomes IdCodice. "DE123456789" gives DE and 123456789, while an
                ' all-digit value keeps IT.
                controllecedente = False : tipoidAzienda = "IT" : codicefiscaleciente = rscliente.Fields("partitaiva").Value.ToString.Trim
                If rscliente.Fields("partitaiva").Value.ToString.Length > 3 Then If Not IsNumeric(rscliente.Fields("partitaiva").Value.ToString.Substring(0, 2).Trim) Then tipoidAzienda = rscliente.Fields("partitaiva").Value.ToString.ToUpper.Substring(0, 2).Trim : codicefiscaleciente = rscliente.Fields("partitaiva").Value.ToString.Trim.Substring(2)
                xmlw.WriteStartElement("DatiAnagrafici")
                ' IdFiscaleIVA is written only for a non-empty VAT number, and CodiceFiscale only
                ' for a non-empty tax code, so a party can carry either or both.
                If rscliente.Fields("partitaiva").Value <> "" Then
                    'ID Fiscale IVA

                    xmlw.WriteStartElement("IdFiscaleIVA")
                    xmlw.WriteElementString("IdPaese", tipoidAzienda)
                    xmlw.WriteElementString("IdCodice", codicefiscaleciente)
                    xmlw.WriteEndElement()

                End If
                If rscliente.Fields("codicefiscale").Value <> "" Then xmlw.WriteElementString("CodiceFiscale", rscliente.Fields("codicefiscale").Value)

                xmlw.WriteStartElement("Anagrafica")
                ' A 16-character tax code together with a non-empty ragione2 is treated as a
                ' person, with ragione2 as Nome and ragione as Cognome. Any other combination
                ' writes ragione and ragione2 joined as Denominazione.
                If rscliente.Fields("codicefiscale").Value.ToString.Trim.Length <> 16 Or rscliente.Fields("ragione2").Value.ToString.Trim.Length = 0 Then
                    xmlw.WriteElementString("Denominazione", PulisciDaCaratteriSpecialiFE(rscliente.Fields("ragione").Value & " " & rscliente.Fields("ragione2").Value).Trim)
                Else
                    xmlw.WriteElementString("Nome", PulisciDaCaratteriSpecialiFE(rscliente.Fields("ragione2").Value))
                    xmlw.WriteElementString("Cognome", PulisciDaCaratteriSpecialiFE(rscliente.Fields("ragione").Value))
                End If
                xmlw.WriteEndElement()

                ' When the customer is the seller, RegimeFiscale is always written with this fixed
                ' code, whatever the customer record holds.
                xmlw.WriteElementString("RegimeFiscale", "RF04") 'sempre regime validooooo...
                ' Closes DatiAnagrafici. Sede must follow it as a sibling inside
                ' CedentePrestatore.
                xmlw.WriteEndElement()


                'Sede
                xmlw.WriteStartElement("Sede")
                xmlw.WriteElementString("Indirizzo", PulisciDaCaratteriSpecialiFE(rscliente.Fields("Indirizzo").Value))
                If rscliente.Fields("NumeroCivico").Value.ToString <> "" Then xmlw.WriteElementString("NumeroCivico", PulisciDaCaratteriSpecialiFE(rscliente.Fields("NumeroCivico").Value.ToString))
                ' Foreign parties (IdPaese other than IT) get CAP 00000. Nazione repeats the
                ' country taken from the VAT prefix.
                If tipoidAzienda = "IT" Then xmlw.WriteElementString("CAP", rscliente.Fields("CAP").Value) Else xmlw.WriteElementString("CAP", "00000")
                xmlw.WriteElementString("Comune", rscliente.Fields("Citta").Value)
                xmlw.WriteElementString("Provincia", rscliente.Fields("Provincia").Value.ToString.ToUpper)
                xmlw.WriteElementString("Nazione", tipoidAzienda)
                xmlw.WriteEndElement()


            End If
            xmlw.WriteEndElement()

            'cessionario / committente
            xmlw.WriteStartElement("CessionarioCommittente")
            ' Mirror of the seller branch. With soggettoemittente 0 the customer is the buyer, and
            ' the VAT prefix parsing and name rules are the same as above.
            If rsstp.Fields("Soggettoemittente").Value = 0 Then
                controllecedente = False : tipoidAzienda = "IT" : codicefiscaleciente = rscliente.Fields("partitaiva").Value.ToString.Trim
                If rscliente.Fields("partitaiva").Value.ToString.Length > 3 Then If Not IsNumeric(rscliente.Fields("partitaiva").Value.ToString.Substring(0, 2).Trim) Then tipoidAzienda = rscliente.Fields("partitaiva").Value.ToString.ToUpper.Substring(0, 2).Trim : codicefiscaleciente = rscliente.Fields("partitaiva").Value.ToString.Trim.Substring(2)
                xmlw.WriteStartElement("DatiAnagrafici")
                If rscliente.Fields("partitaiva").Value <> "" Then
                    'ID Fiscale IVA

                    xmlw.WriteStartElement("IdFiscaleIVA")
                    xmlw.WriteElementString("IdPaese", tipoidAzienda)
                    xmlw.WriteElementString("IdCodice", codicefiscaleciente)
                    xmlw.WriteEndElement()

                End If
                If rscliente.Fields("codicefiscale").Value <> "" Then xmlw.WriteElementString("CodiceFiscale", rscliente.Fields("codicefiscale").Value)

                xmlw.WriteStartElement("Anagrafica")
                If rscliente.Fields("codicefiscale").Value.ToString.Trim.Length <> 16 Or rscliente.Fields("ragione2").Value.ToString.Trim.Length = 0 Then
                    xmlw.WriteElementString("Denominazione", PulisciDaCaratteriSpecialiFE(rscliente.Fields("ragione").Value & " " & rscliente.Fields("ragione2").Value).Trim)
                Else
                    xmlw.WriteElementString("Nome", PulisciDaCaratteriSpecialiFE(rscliente.Fields("ragione2").Value))
                    xmlw.WriteElementString("Cognome", PulisciDaCaratteriSpecialiFE(rscliente.Fields("ragione").Value))
                End If
                xmlw.WriteEndElement()
                ' Closes DatiAnagrafici after Anagrafica. Sede is written next as its sibling.
                xmlw.WriteEndElement()



                'SEDE CESSIONARIO COMMITTENTE
                xmlw.WriteStartElement("Sede")
                xmlw.WriteElementString("Indirizzo", PulisciDaCaratteriSpecialiFE(rscliente.Fields("Indirizzo").Value))
                If rscliente.Fields("NumeroCivico").Value.ToString <> "" Then xmlw.WriteElementString("NumeroCivico", PulisciDaCaratteriSpecialiFE(rscliente.Fields("NumeroCivico").Value.ToString))
                If tipoidAzienda = "IT" Then xmlw.WriteElementString("CAP", rscliente.Fields("CAP").Value) Else xmlw.WriteElementString("CAP", "00000")
                xmlw.WriteElementString("Comune", rscliente.Fields("Citta").Value)
                xmlw.WriteElementString("Provincia", rscliente.Fields("Provincia").Value.ToString.ToUpper)
                xmlw.WriteElementString("Nazione", tipoidAzienda)
                xmlw.WriteEndElement()

            Else
                ' When the customer is the seller, the buyer is the company, read tag by tag
                ' through LEggiScriviXML.
                xmlw.WriteStartElement("DatiAnagrafici")
                'ID Fiscale IVA
                xmlw.WriteStartElement("IdFiscaleIVA")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "IdPaese", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "IdCodice", "")
                xmlw.WriteEndElement()
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "CodiceFiscale", "")
                xmlw.WriteStartElement("Anagrafica")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Denominazione", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Nome", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Cognome", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Titolo", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "CodEORI", "")
                xmlw.WriteEndElement()

                xmlw.WriteEndElement()
                'sede
                xmlw.WriteStartElement("Sede")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Indirizzo", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "NumeroCivico", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "CAP", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Comune", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Provincia", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Nazione", "")
                xmlw.WriteEndElement()

            End If
            ' Closes CessionarioCommittente.
            xmlw.WriteEndElement()

            ' Only when the customer is the seller does the company also appear as the issuing
            ' third party. SoggettoEmittente CC follows the party block at header level.
            If CBool(rsstp.Fields("soggettoemittente").Value) Then
                xmlw.WriteStartElement("TerzoIntermediarioOSoggettoEmittente")


                xmlw.WriteStartElement("DatiAnagrafici")
                'ID Fiscale IVA
                xmlw.WriteStartElement("IdFiscaleIVA")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "IdPaese", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "IdCodice", "")
                xmlw.WriteEndElement()
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "CodiceFiscale", "")
                xmlw.WriteStartElement("Anagrafica")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Denominazione", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Nome", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Cognome", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "Titolo", "")
                LEggiScriviXML(percorsoFileConfigurazione, xmlw, "CodEORI", "")
                xmlw.WriteEndElement()

                xmlw.WriteEndElement()
                ' The two closes end DatiAnagrafici and then TerzoIntermediarioOSoggettoEmittente,
                ' so SoggettoEmittente lands directly under FatturaElettronicaHeader.
                xmlw.WriteEndElement()

                xmlw.WriteElementString("SoggettoEmittente", "CC")

            End If
            ' Closes FatturaElettronicaHeader. The body follows.
            xmlw.WriteEndElement()

            xmlw.WriteStartElement("FatturaElettronicaBody")
            xmlw.WriteStartElement("DatiGenerali")

            xmlw.WriteStartElement("DatiGeneraliDocumento")
            ' The document type comes from the invoice's tipodocumentofe field as stored, and the
            ' currency is always EUR.
            xmlw.WriteElementString("TipoDocumento", rspagamento.Fields("tipodocumentofe").Value.ToString)

            xmlw.WriteElementString("Divisa", "EUR")

            xmlw.WriteElementString("Data", DataXML(rspagamento.Fields("datadoc").Value))


            ' Numero is the full invoice number string, not numdoc.
            xmlw.WriteElementString("Numero", rspagamento.Fields("nfattura_completo").Value)


            ' Up to two withholding blocks, each written only for a non-zero amount. The amount is
            ' sign-adjusted by segnografico, while the rate is written as stored.
            If rspagamento.Fields("ImportoRitenuta").Value <> 0 Then
                xmlw.WriteStartElement("DatiRitenuta")
                xmlw.WriteElementString("TipoRitenuta", rspagamento.Fields("tiporitenuta").Value)
                xmlw.WriteElementString("ImportoRitenuta", Format(rspagamento.Fields("Importoritenuta").Value * segnografico, formato_val).Replace(",", "."))
                xmlw.WriteElementString("AliquotaRitenuta", Format(rspagamento.Fields("AliquotaRitenuta").Value, formato_val).Replace(",", "."))
                xmlw.WriteElementString("CausalePagamento", rspagamento.Fields("CausalePagamentoritenuta").Value)
                xmlw.WriteEndElement()
            End If
            If rspagamento.Fields("ImportoRitenuta1").Value <> 0 Then
                xmlw.WriteStartElement("DatiRitenuta")
                xmlw.WriteElementString("TipoRitenuta", rspagamento.Fields("tiporitenuta1").Value)
                xmlw.WriteElementString("ImportoRitenuta", Format(rspagamento.Fields("Importoritenuta1").Value * segnografico, formato_val).Replace(",", "."))
                xmlw.WriteElementString("AliquotaRitenuta", Format(rspagamento.Fields("AliquotaRitenuta1").Value, formato_val).Replace(",", "."))
                xmlw.WriteElementString("CausalePagamento", rspagamento.Fields("CausalePagamentoritenuta1").Value)
                xmlw.WriteEndElement()
            End If
            'impostadibollo
            If rspagamento.Fields("impostadibollo").Value <> 0 Then
                xmlw.WriteStartElement("DatiBollo")
                If rspagamento.Fields("BolloVirtuale").Value = "SI" Then xmlw.WriteElementString("BolloVirtuale", rspagamento.Fields("BolloVirtuale").Value)
                xmlw.WriteElementString("ImportoBollo", Format(rspagamento.Fields("impostadibollo").Value * segnografico, formato_val).Replace(",", "."))
                xmlw.WriteEndElement()
            End If

            ' A header-level discount appears when totalescontoconiva is non-zero. If sconto ends
            ' with "%", the text before it is parsed as the percentage, so "10%" writes
            ' Percentuale 10 next to the sign-adjusted Importo.
            If rspagamento.Fields("totalescontoconiva").Value <> 0 Then
                xmlw.WriteStartElement("ScontoMaggiorazione")
                xmlw.WriteElementString("Tipo", "SC")
                If Strings.Right(rspagamento.Fields("sconto").Value, 1) = "%" Then xmlw.WriteElementString("Percentuale", Format(CdblX(Strings.Left(rspagamento.Fields("sconto").Value, rspagamento.Fields("sconto").Value.ToString.Length - 1)), formato_val).Replace(",", "."))
                xmlw.WriteElementString("Importo", Format(rspagamento.Fields("totalescontoconiva").Value * segnografico, formato_val).Replace(",", "."))
                xmlw.WriteEndElement()
            End If

            ' Document total: CalcolaTotaleFattura minus the header discount and the stamp,
            ' sign-adjusted, then minus the negated rounding. A total of 1000 with stamp 2 and
            ' arrotondamento 0.30 gives 998, Arrotondamento -0.30 and ImportoTotaleDocumento
            ' 998.30.
            Dim valtot As Decimal = CalcolaTotaleFattura(rsstp)
            valtot -= rspagamento.Fields("totalescontoconiva").Value
            valtot -= rspagamento.Fields("impostadibollo").Value
            valtot *= segnografico : Dim Arrotondamento As Decimal = rspagamento.Fields("arrotondamento").Value * -1 * segnografico
            valtot -= Arrotondamento

            xmlw.WriteElementString("ImportoTotaleDocumento", Format(valtot, formato_val).Replace(",", "."))

            ' The rounding element is written only when non-zero. It carries the negated,
            ' sign-adjusted value computed above.
            If Arrotondamento <> 0 Then xmlw.WriteElementString("Arrotondamento", Format(Arrotondamento, formato_val).Replace(",", "."))

            ' The main causale comes from causale_d. When that is empty, it is the description of
            ' the causalimovimenti row whose id matches Causaletrasporto. It stays empty if no row
            ' is found.
            Dim caus As String = rspagamento.Fields("causale_d").Value
            If caus = "" Then
                rsc.Open("select * from causalimovimenti where id=" & CdblX(rspagamento.Fields("Causaletrasporto").Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsc.BOF Then
                    caus = rsc.Fields("descrizione").Value
                End If
                rsc.Close()
            End If

            ' One Causale element is always written, even when empty.
            xmlw.WriteElementString("Causale", caus)


            ' The extra causale is split on carriage returns, and each piece is cut into chunks of
            ' 200 characters using 1-based Mid. A 450-character line yields chunks starting at 1,
            ' 201 and 401, of 200, 200 and 50 characters. Chunks that are blank after cleaning are
            ' skipped.
            If rspagamento.Fields("causaleaggiuntivafe").Value <> "" Then
                Dim perlinee As String() = rspagamento.Fields("causaleaggiuntivafe").Value.ToString.Split(vbCr)
                For Each r In perlinee
                    For x = 1 To r.Length Step 200
                        If PulisciDaCaratteriSpecialiFE(Mid(r, x, 200)).Trim <> "" Then xmlw.WriteElementString("Causale", PulisciDaCaratteriSpecialiFE(Mid(r, x, 200)).Trim)
                    Next
                Next
            End If

            ' Closes DatiGeneraliDocumento. The order, agreement and DDT blocks that follow are
            ' its siblings under DatiGenerali.
            xmlw.WriteEndElement()

            ' DatiOrdineAcquisto is opened if any of order number, CIG or CUP is present. Each
            ' child is then written only when its own field is set, and the order date only when
            ' it parses as a date.
            If rspagamento.Fields("nordine").Value.ToString <> "" Or rspagamento.Fields("codicecig").Value.ToString <> "" Or rspagamento.Fields("codicecup").Value.ToString <> "" Then
                xmlw.WriteStartElement("DatiOrdineAcquisto")
                If rspagamento.Fields("nordine").Value <> "" Then xmlw.WriteElementString("IdDocumento", rspagamento.Fields("nordine").Value)
                If IsDate(rspagamento.Fields("dataordine").Value) Then xmlw.WriteElementString("Data", DataXML(rspagamento.Fields("dataordine").Value))
                If rspagamento.Fields("numitemordine").Value <> "" Then xmlw.WriteElementString("NumItem", rspagamento.Fields("numitemordine").Value)
                If rspagamento.Fields("CodiceCUP").Value <> "" Then xmlw.WriteElementString("CodiceCUP", rspagamento.Fields("CodiceCUP").Value)
                If rspagamento.Fields("codicecig").Value <> "" Then xmlw.WriteElementString("CodiceCIG", rspagamento.Fields("CodiceCIG").Value)
                xmlw.WriteEndElement()
            End If
            ' For an agreement document, every line with a non-blank description is referenced by
            ' a running number. The numbers match the NumeroLinea values written later, because
            ' those also count only described lines.
            If rspagamento.Fields("DatiConvenzioneIdDocuemnto").Value.ToString <> "" Then
                xmlw.WriteStartElement("DatiConvenzione")
                rsrighe.Open("select * from " & TipoDBRighe & " where numrecdati=" & rspagamento.Fields("idnumber").Value & " ORDER BY idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Dim crg As Integer = 0
                Do While Not rsrighe.EOF
                    If rsrighe.Fields("descrizione").Value.ToString.Trim <> "" Then crg += 1 : xmlw.WriteElementString("RiferimentoNumeroLinea", crg)
                    rsrighe.MoveNext()
                Loop : rsrighe.Close()
                xmlw.WriteElementString("IdDocumento", rspagamento.Fields("DatiConvenzioneIdDocuemnto").Value)
                xmlw.WriteEndElement()
            End If

            ' pointer counts described lines in this pass, so each DDT can cite the NumeroLinea
            ' that the detail pass will assign.
            Dim pointer As Integer = 0

            'aggiunta DDT e numero Ordins.
            Dim Prologa As String = "RIF. DDT "
            Dim prologadata As String = " DEL "
            ' A line whose upper-cased description starts with "RIF. DDT " and also contains " DEL
            ' " opens a DatiDDT block. The block collects that line and every later described line
            ' until the next "RIF. DDT" line.
            rsrighe.Open("select * from " & TipoDBRighe & " where numrecdati=" & rspagamento.Fields("idnumber").Value & " ORDER BY idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rsrighe.EOF
                If rsrighe.Fields("descrizione").Value.ToString.Trim <> "" Then
                    pointer += 1
                    If rsrighe.Fields("descrizione").Value.ToString.ToUpper Like Prologa & "*" Then
                        Dim posddt As Integer = InStr(rsrighe.Fields("descrizione").Value.ToString.ToUpper, Prologa)
                        Dim posdata As Integer = InStr(rsrighe.Fields("descrizione").Value.ToString.ToUpper, prologadata)
                        If posddt > 0 And posdata > 0 Then

                            ' InStr is 1-based while Substring is 0-based, hence the -1. For "RIF.
                            ' DDT 123 DEL x", posddt is 1 and posdata is 13, so the number is
                            ' Substring(9, 3) = "123" and the date text starts at index 17, right
                            ' after " DEL ".
                            Dim riggaddt As String = rsrighe.Fields("descrizione").Value.ToString.Substring(posddt + Prologa.Length - 1, posdata - (posddt + Prologa.Length))
                            Dim riggadata As String = rsrighe.Fields("descrizione").Value.ToString.Substring(posdata + prologadata.Length - 1)

                            xmlw.WriteStartElement("DatiDDT")
                            xmlw.WriteElementString("NumeroDDT", riggaddt)
                            xmlw.WriteElementString("DataDDT", DataXML(riggadata))
                            xmlw.WriteElementString("RiferimentoNumeroLinea", pointer)
                            rsrighe.MoveNext()
                            Do While Not rsrighe.EOF
                                If rsrighe.Fields("descrizione").Value <> "" Then
                                    pointer += 1
                                    If rsrighe.Fields("descrizione").Value.ToString.ToUpper Like Prologa & "*" Then
                                        ' On the next DDT line, the counter and cursor are stepped
                                        ' back and the block is closed. The outer MoveNext then
                                        ' lands on that line again, and the outer loop counts it
                                        ' once and opens its own block.
                                        pointer -= 1 : rsrighe.MovePrevious() : xmlw.WriteEndElement() : Exit Do
                                    Else
                                        xmlw.WriteElementString("RiferimentoNumeroLinea", pointer)
                                    End If
                                End If
                                rsrighe.MoveNext()
                            Loop
                        End If
                    End If
                End If
                ' The outer cursor is at EOF here only after the inner loop has run to the end,
                ' which leaves the last DatiDDT open. The Else closes it. A normal loop exit
                ' through MoveNext needs no extra close.
                If Not rsrighe.EOF Then rsrighe.MoveNext() Else xmlw.WriteEndElement()

            Loop
            rsrighe.Close()




            ' Closes DatiGenerali.
            xmlw.WriteEndElement()

            xmlw.WriteStartElement("DatiBeniServizi")


            rsrighe.Open("select * from " & TipoDBRighe & " where numrecdati=" & rspagamento.Fields("idnumber").Value & " ORDER BY idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' pointer restarts at 0 so NumeroLinea numbering matches the references written in the
            ' DDT and agreement passes.
            pointer = 0

            Dim sconti As Boolean = False
            Dim TotaleFattura As Double = 0
            'Calcolo Riepilogo
            Dim maxindice As Integer = 0, aliquoteriepilogo(10) As Single, valorealiquota(10) As Single, nat(10) As String, Totali(10) As Double, Imposte(10) As Double, desnat(10) As String

            'MSGIVA

            Dim maggioreiva As Single = 0
            Dim id As Single = 0

            Do While Not rsrighe.EOF
                If rsrighe.Fields("descrizione").Value <> "" Then
                    pointer += 1
                    xmlw.WriteStartElement("DettaglioLinee")

                    ' The quantity is sign-adjusted. When Quantità2 is non-zero it replaces the
                    ' main quantity, and the unit of measure switches to the item's um2 below.
                    Dim quantita As Decimal = Arrot(rsrighe.Fields("Quantità").Value * segnografico, 0.0001, 0)

                    If Nulloto0(rsrighe.Fields("Quantità2").Value) <> 0 Then quantita = Arrot(rsrighe.Fields("Quantità2").Value * segnografico, 0.0001, 0)
                    Dim PU As Double = rsrighe.Fields("prezzo_unitario").Value
                    ' CercaCodiceIva turns the line's rate code into a percentage before the VAT
                    ' is divided out of the price.
                    If scorpora Then PU /= 1 + (CercaCodiceIva(Nulloto0(rsrighe.Fields("aliquota").Value)) / 100)

                    ' The unit price is rounded through the same format used for PrezzoUnitario,
                    ' so PrezzoTotale is computed from exactly the written value.
                    PU = CdblX(Format(PU, formato_pu).Replace(",", "."))

                    ' Line total: quantity times price, times each of the four percentage
                    ' discounts applied in sequence, minus the value discount. Quantity 2, price
                    ' 50, sconto1 10 and scontovalore 5 give 2 * 50 * 0.9 - 5 = 85.
                    Dim totale As Double = quantita * PU * (1 - Nulloto0(rsrighe.Fields("sconto1").Value) / 100) * (1 - Nulloto0(rsrighe.Fields("sconto2").Value) / 100) * (1 - Nulloto0(rsrighe.Fields("sconto3").Value) / 100) * (1 - Nulloto0(rsrighe.Fields("sconto4").Value) / 100) - Nulloto0(rsrighe.Fields("scontovalore").Value)

                    xmlw.WriteElementString("NumeroLinea", pointer)

                    ' The article code is written as an internal code only when the line has one.
                    If rsrighe.Fields("codice").Value.ToString <> "" Then xmlw.WriteStartElement("CodiceArticolo") : xmlw.WriteElementString("CodiceTipo", "Interno") : xmlw.WriteElementString("CodiceValore", PulisciDaCaratteriSpecialiFE(rsrighe.Fields("codice").Value)) : xmlw.WriteEndElement()
                    'rischio scarto per lunghezza
                    If rsrighe.Fields("descrizione").Value <> "" Then xmlw.WriteElementString("Descrizione", PulisciDaCaratteriSpecialiFE(rsrighe.Fields("descrizione").Value))
                    xmlw.WriteElementString("Quantita", Format(quantita, formato_pu).Replace(",", "."))

                    Dim UM As String = rsrighe.Fields("um").Value

                    ' For lines sold in the second quantity, the magazz record for the article
                    ' supplies um2. The line's own um is kept when um2 is empty or the article is
                    ' not found.
                    If Nulloto0(rsrighe.Fields("Quantità2").Value) <> 0 Then
                        rsprog.Open("Select * from magazz where codice='" & Rp(rsrighe.Fields("codice").Value) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not rsprog.BOF Then
                            If rsprog.Fields("um2").Value <> "" Then
                                UM = rsprog.Fields("um2").Value
                            End If
                        End If
                        rsprog.Close()
                    End If

                    If UM <> "" Then xmlw.WriteElementString("UnitaMisura", UM)

                    'Inserisce quelli terremoto

                    If IsDate(rspagamento.Fields("DataInizioPeriodo").Value) Then xmlw.WriteElementString("DataInizioPeriodo", DataXML(rspagamento.Fields("DataInizioPeriodo").Value))
                    If IsDate(rspagamento.Fields("DataFinePeriodo").Value) Then xmlw.WriteElementString("DataFinePeriodo", DataXML(rspagamento.Fields("DataFinePeriodo").Value))

                    xmlw.WriteElementString("PrezzoUnitario", Format(PU, formato_pu).Replace(",", "."))
                    ' Each non-zero percentage discount becomes its own ScontoMaggiorazione,
                    ' followed by one for the value discount. They match the factors used in
                    ' totale.
                    For cont = 1 To 4
                        If Nulloto0(rsrighe.Fields("sconto" & cont).Value) <> 0 Then
                            xmlw.WriteStartElement("ScontoMaggiorazione")
                            xmlw.WriteElementString("Tipo", "SC")
                            xmlw.WriteElementString("Percentuale", Format(rsrighe.Fields("sconto" & cont).Value, formato_val).Replace(",", "."))
                            xmlw.WriteEndElement()
                        End If
                    Next

                    If Nulloto0(rsrighe.Fields("scontovalore").Value) <> 0 Then
                        xmlw.WriteStartElement("ScontoMaggiorazione")
                        xmlw.WriteElementString("Tipo", "SC")
                        xmlw.WriteElementString("Importo", Format(rsrighe.Fields("scontovalore").Value, formato_val).Replace(",", "."))
                        xmlw.WriteEndElement()
                    End If

                    xmlw.WriteElementString("PrezzoTotale", Format(totale, formato_pu).Replace(",", "."))
                    TotaleFattura += totale

                    Dim ivariga As Single = CercaCodiceIva(Nulloto0(rsrighe.Fields("aliquota").Value))
                    xmlw.WriteElementString("AliquotaIVA", Format(ivariga, formato_val).Replace(",", "."))

                    ' Ritenuta SI is flagged on every line whenever the first withholding amount
                    ' is non-zero. The second withholding does not set it.
                    If rspagamento.Fields("ImportoRitenuta").Value <> 0 Then
                        xmlw.WriteElementString("Ritenuta", "SI")
                    End If

                    ' Natura is looked up in tab_iva by the line's rate code and written only when
                    ' non-empty.
                    Dim natura As String = PrimoCampoPrimoRecord("select natura from tab_iva where codice=" & Nulloto0(rsrighe.Fields("aliquota").Value), Nothing)
                    If natura <> "" Then xmlw.WriteElementString("Natura", natura)

                    ' With >=, the last line among those with equal top rates sets id.
                    If ivariga >= maggioreiva Then
                        maggioreiva = ivariga
                        id = rsrighe.Fields("aliquota").Value
                    End If

                    If ivariga = 0 And PU = 0 Then sconti = True
                    ' Serial number, lot and lot expiry each become a separate AltriDatiGestionali
                    ' block. Each is written only when its field is non-empty or, for the expiry,
                    ' a valid date.
                    If rsrighe.Fields("numeroseriale").Value.ToString > "" Then xmlw.WriteStartElement("AltriDatiGestionali") : xmlw.WriteElementString("TipoDato", "NSeriale") : xmlw.WriteElementString("RiferimentoTesto", PulisciDaCaratteriSpecialiFE(rsrighe.Fields("numeroseriale").Value)) : xmlw.WriteEndElement()
                    If rsrighe.Fields("lotto").Value.ToString > "" Then xmlw.WriteStartElement("AltriDatiGestionali") : xmlw.WriteElementString("TipoDato", "Lotto") : xmlw.WriteElementString("RiferimentoTesto", PulisciDaCaratteriSpecialiFE(rsrighe.Fields("lotto").Value)) : xmlw.WriteEndElement()
                    If IsDate(rsrighe.Fields("datascadenza").Value.ToString) Then xmlw.WriteStartElement("AltriDatiGestionali") : xmlw.WriteElementString("TipoDato", "ScadLotto") : xmlw.WriteElementString("RiferimentoData", DataXML(rsrighe.Fields("datascadenza").Value)) : xmlw.WriteEndElement()

                    xmlw.WriteEndElement()


                    ' Lines are grouped by rate code, not by percentage. Two codes with the same
                    ' percentage give two summary entries. Tax is accumulated per line without
                    ' rounding.
                    Dim trovato As Boolean = False
                    For cr = 1 To maxindice
                        If aliquoteriepilogo(cr) = rsrighe.Fields("aliquota").Value Then
                            Totali(cr) += totale
                            Imposte(cr) += totale * ivariga / 100
                            trovato = True : Exit For
                        End If

                    Next

                    If Not trovato Then
                        maxindice += 1
                        aliquoteriepilogo(maxindice) = rsrighe.Fields("aliquota").Value
                        valorealiquota(maxindice) = ivariga
                        nat(maxindice) = natura
                        Totali(maxindice) = totale
                        Imposte(maxindice) = totale * ivariga / 100

                        'trovo descrizione naturaincaso di iva 0%
                        If ivariga = 0 Then
                            desnat(maxindice) = PrimoCampoPrimoRecord("select descrizione from tab_iva where codice=" & Nulloto0(rsrighe.Fields("aliquota").Value), Nothing)
                        Else
                            desnat(maxindice) = ""
                        End If
                    End If


                End If
                rsrighe.MoveNext()
            Loop
            rsrighe.Close()

            'VARIE.....
            Dim totimporvario As Decimal = 0
            totimporvario += rspagamento.Fields("trasporto").Value
            totimporvario += rspagamento.Fields("imballo").Value
            totimporvario += rspagamento.Fields("spese").Value


            ' The transport, packing and other charges on the header each become an extra detail
            ' line marked AC, numbered after the real lines. Only non-zero charges are written.
            Dim avariati As String() = {"trasporto", "imballo", "spese"}
            Dim nomevariati As String() = {"Spese di trasporto", "Spese d'imballo", "Spese accessorie"}

            For x = 0 To avariati.Length - 1

                If rspagamento.Fields(avariati(x)).Value <> 0 Then
                    pointer += 1
                    xmlw.WriteStartElement("DettaglioLinee")
                    Dim quantita As Decimal = 1
                    Dim PU As Decimal = rspagamento.Fields(avariati(x)).Value
                    ' Charges have no rate of their own for VAT removal, so the highest line rate
                    ' is divided out, while the written AliquotaIVA comes from aliquotaivamax.
                    If scorpora Then PU = PU / (1 + maggioreiva / 100)
                    PU = CdblX(Format(PU, formato_pu).Replace(",", "."))
                    Dim totale As Decimal = quantita * PU


                    xmlw.WriteElementString("NumeroLinea", pointer)
                    xmlw.WriteElementString("TipoCessionePrestazione", "AC")
                    xmlw.WriteElementString("Descrizione", nomevariati(x))
                    xmlw.WriteElementString("PrezzoUnitario", Format(PU, formato_pu).Replace(",", "."))
                    xmlw.WriteElementString("PrezzoTotale", Format(totale, formato_pu).Replace(",", "."))

                    TotaleFattura += totale

                    Dim ivariga As Single = rspagamento.Fields("aliquotaivamax").Value

                    xmlw.WriteElementString("AliquotaIVA", Format(ivariga, formato_val).Replace(",", "."))
                    xmlw.WriteEndElement()

                    ' Charges join an existing summary entry by percentage rather than by code. A
                    ' new entry stores the percentage in the code slot and has no natura.
                    Dim trovato As Boolean = False
                    For cr = 1 To maxindice
                        If valorealiquota(cr) = ivariga Then
                            Totali(cr) += totale
                            Imposte(cr) += totale * ivariga / 100
                            trovato = True : Exit For
                        End If

                    Next

                    If Not trovato Then
                        maxindice += 1
                        aliquoteriepilogo(maxindice) = ivariga
                        valorealiquota(maxindice) = ivariga
                        nat(maxindice) = ""
                        Totali(maxindice) = totale
                        Imposte(maxindice) = totale * ivariga / 100

                        'trovo descrizione naturaincaso di iva 0%
                        If maggioreiva = 0 Then
                            desnat(maxindice) = PrimoCampoPrimoRecord("select descrizione from tab_iva where codice=" & id, Nothing)
                        Else
                            desnat(maxindice) = ""
                        End If

                    End If










                End If
            Next
            ' One DatiRiepilogo per summary entry, in the order first met.
            For x = 1 To maxindice
                xmlw.WriteStartElement("DatiRiepilogo")
                xmlw.WriteElementString("AliquotaIVA", Format(valorealiquota(x), formato_val).Replace(",", "."))
                If nat(x) <> "" Then xmlw.WriteElementString("Natura", nat(x))
                xmlw.WriteElementString("ImponibileImporto", Format(Totali(x), formato_val).Replace(",", "."))
                xmlw.WriteElementString("Imposta", Format(Imposte(x), formato_val).Replace(",", "."))
                Dim totdocum As Decimal = TotaleFattura

                If CBool(Nulloto0(rspagamento.Fields("SplitPayment").Value)) Then
                    xmlw.WriteElementString("EsigibilitaIVA", "S")
                Else
                    xmlw.WriteElementString("EsigibilitaIVA", IIf(rspagamento.Fields("EsigibilitaIVA").Value.ToString.Trim = "", "I", rspagamento.Fields("EsigibilitaIVA").Value.ToString.Trim))
                End If

                ' CInt of a True comparison is -1, with all bits set, so this bitwise And is
                ' non-zero exactly when SplitPayment is non-zero and the rate is non-zero. Those
                ' entries get the invoice's legal reference or the configured split-payment
                ' wording. Other entries get the zero-rate description if any.
                If CLng(Nulloto0(rspagamento.Fields("SplitPayment").Value)) And CInt(valorealiquota(x) <> 0) Then
                    If rspagamento.Fields("RiferimentoNormativo").Value <> "" Then xmlw.WriteElementString("RiferimentoNormativo", rspagamento.Fields("RiferimentoNormativo").Value) Else xmlw.WriteElementString("RiferimentoNormativo", ParametriObjB.diciturasplitpayment)
                Else
                    If desnat(x) <> "" Then xmlw.WriteElementString("RiferimentoNormativo", PulisciDaCaratteriSpecialiFE(desnat(x)))
                End If

                xmlw.WriteEndElement()
            Next









            ' Closes DatiBeniServizi, then FatturaElettronicaBody, then the root element.
            xmlw.WriteEndElement()
            xmlw.WriteEndElement()

            xmlw.WriteEndElement()

            ' Flushing and closing completes the file before its path is saved on the invoice.
            xmlw.Flush()
            xmlw.Close()
            Catch
                xmlw.Close()
                System.IO.File.Delete(nomefile)
                Throw
            End Try

            ' Stores the generated path in nomefilexml on the exported header row.
            Conn.Execute("update fatturedati set nomefilexml='" & Rp(nomefile) & "' where idnumber=" & rspagamento.Fields("idnumber").Value)


            rspagamento.Close()
            rscliente.Close()
            ' Moves to the next header row. Each row gets its own progressive and file, and
            ' nomefile always holds the last one.
            rsstp.MoveNext()

        Loop
        rsstp.Close()
        ' The last generated path is exposed through nomefile_public for other code to use after
        ' the export.
        nomefile_public = nomefile
        MsgBox("Operazione completata", vbInformation)

    End Sub



End Class
