' Sends the invoices selected in the grid to the Fatture in Cloud web API and marks each one the
' service accepts. The handler below walks the selected rows. For each row it reads the invoice
' header, its lines, the customer and the VAT table through the shared ADODB connection Conn,
' builds one JSON body by hand and posts it with SendRequest. Parametri supplies the API
' credentials and an optional URL override. Nothing is sent when the API uid is empty or when
' verificaxml rejects the sender's Tag.
Imports System.Data
Imports System.Windows.Forms
Imports System.Net.Mail
Imports System.Text
Imports ADODB
Imports System.Drawing.Printing
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports OrdercardLibrary
Imports Welvovik.mylibreria
Imports System.Drawing.Drawing2D
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports MySql.Data.MySqlClient
Imports Welvovik.FatturePA
Imports System.Math
Imports Renci.SshNet
Imports PdfiumViewer
Imports System.Text.Json
Imports System.Net.Http
Imports Newtonsoft.Json

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each invoice is sent on its own, so a rejected one shows the service's reply and the loop
    ''' goes on with the next row.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs)


        Dim rs As New ADODB.Recordset
        Dim rsarticoli As New ADODB.Recordset
        Dim rsclienti As New ADODB.Recordset
        Dim rsiva As New ADODB.Recordset
        Dim imponibile As Single = 0
        Dim iva As Single = 0

        Dim s As String
        Dim ivan As Decimal

        If Parametri!fattureincloud_api_uid.Value = "" Then
            MsgBox("Operazione non abilitata", vbExclamation)
            Exit Sub

        End If

        ' verificaxml receives the Tag of the menu item that raised the event, and a False result
        ' stops the whole export before any row is read.
        If Not verificaxml(sender.tag) Then Exit Sub


        Dim i As Integer
        ' The selected rows are visited from last to first, and each is keyed by the numeric id in
        ' its first cell.
        For i = griglia.SelectedRows.Count - 1 To 0 Step -1
            Dim d As Double = CdblX(griglia.SelectedRows(i).Cells(0).Value)


            ' Rows whose id converts to zero or less are skipped without opening anything.
            If d > 0 Then

                ' All four recordsets are reused on every pass, so each is closed before the next
                ' row: rsarticoli after its loop, and the other three at the end of this block.
                rs.Open("select * from fatturedati where idnumber=" & d, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                rsarticoli.Open("select * from fatturearticoli where numrecdati=" & d, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                rsclienti.Open("select * from clienti where codice=" & rs!codcliente.Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                rsiva.Open("select * from tab_iva where codice=" & rsarticoli!aliquota.Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                ' A private customer has a 16-character fiscal code, no VAT number and no
                ' recipient code. For such a customer '0000000' is stored as the code. The record
                ' is then reopened because the static cursor would still show the old empty value
                ' in the JSON.
                If rsclienti!codicedestinatariopa.Value.ToString = "" And rsclienti!codicefiscale.Value.ToString.Trim.Length = 16 And rsclienti!partitaiva.Value.ToString.Trim = "" Then
                    Conn.Execute("update clienti set codicedestinatariopa='0000000' where codice=" & rsclienti!codice.Value)
                    rsclienti.Close()
                    rsclienti.Open("select * from clienti where codice=" & rs!codcliente.Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                End If


                s = "{"
                s &= """api_uid"": """ & Parametri!fattureincloud_api_uid.Value & ""","
                s &= """api_key"": """ & Parametri!fattureincloud_api_key.Value & ""","
                ' The customer id is the customer code with "A" in front, for example code 57
                ' becomes "A57".
                s &= """id_cliente"": ""A" & rsclienti!codice.Value & """ ,"
                s &= """id_fornitore"": ""0"","
                ' JsonConvert.ToString quotes and escapes the free text, so a quote mark or a
                ' backslash in a name, an address or a description stays inside its field.
                s &= """nome"": " & JsonConvert.ToString(rsclienti!ragione.Value.ToString & " " & rsclienti!ragione1.Value.ToString) & ","
                s &= """indirizzo_via"": " & JsonConvert.ToString(rsclienti!indirizzo.Value.ToString) & ","
                s &= """indirizzo_cap"": """ & rsclienti!cap.Value & ""","
                s &= """indirizzo_citta"": " & JsonConvert.ToString(rsclienti!citta.Value.ToString) & ","
                s &= """indirizzo_provincia"": """ & rsclienti!provincia.Value & ""","
                s &= """paese"": ""Italia"","
                ' The ISO country is the first two characters of statoditta, so that field must
                ' hold at least two characters.
                s &= """paese_iso"": """ & rsclienti!statoditta.Value.ToString.Substring(0, 2) & ""","
                s &= """lingua"": ""it"","
                ' The VAT number gets the same two-letter prefix only when it is not empty. For
                ' example "01234567890" becomes "IT01234567890" when statoditta starts with "IT",
                ' and an empty number stays "".
                s &= """piva"": """ & IIf(rsclienti!partitaiva.Value.ToString <> "", rsclienti!statoditta.Value.ToString.Substring(0, 2), "") & rsclienti!partitaiva.Value.ToString & ""","
                s &= """cf"": """ & rsclienti!codicefiscale.Value.ToString & ""","
                s &= """codice_sdi"": """ & rsclienti!codicedestinatariopa.Value.ToString & ""","
                s &= """email_pec"": """ & rsclienti!pec.Value.ToString & ""","
                s &= """autocompila_anagrafica"": false,"
                s &= """salva_anagrafica"": false,"

                ' The document number joins numdoc and the trimmed letter, so 125 and "B " give
                ' "125B".
                s &= """numero"": """ & rs!numdoc.Value & rs!lettera.Value.ToString.Trim & ""","
                s &= """data"": """ & Format(CDate(rs!datadoc.Value), "dd/MM/yyyy") & ""","
                s &= """valuta"": ""EUR"","
                s &= """valuta_cambio"": 1,"
                s &= """prezzi_ivati"": false,"
                s &= """rivalsa"": 0,"
                s &= """cassa"": 0,"
                s &= """rit_acconto"": 0,"
                s &= """imponibile_ritenuta"": 0,"
                s &= """rit_altra"": 0,"
                s &= """marca_bollo"": 0,"
                s &= """oggetto_visibile"": """","
                s &= """oggetto_interno"": """","
                s &= """centro_ricavo"": """","
                s &= """centro_costo"": """","
                s &= """note"": """","
                s &= """nascondi_scadenza"": false,"
                s &= """ddt"": false,"
                s &= """ftacc"": false,"
                s &= """id_template"": ""0"","
                s &= """ddt_id_template"": ""0"","
                s &= """ftacc_id_template"": ""0"","
                s &= """mostra_info_pagamento"": false,"
                s &= """metodo_pagamento"": ""Contanti"","
                s &= """mostra_totali"": ""tutti"","
                s &= """mostra_bottone_paypal"": false,"
                s &= """mostra_bottone_bonifico"": false,"
                s &= """mostra_bottone_notifica"": false,"

                s &= """lista_articoli"": ["
                ' ivan restarts for each invoice and collects the VAT-inclusive line totals that
                ' become the single payment amount.
                ivan = 0
                ' j numbers the lines from 1 in the order they are read, and that number is sent
                ' as "ordine".
                Dim j As Integer = 0
                While rsarticoli.EOF = False
                    j += 1
                    ' The line net is the quantity, fractions included, times the unit price.
                    Dim imp As Decimal = Arrot(rsarticoli!quantita.Value * rsarticoli!prezzo_unitario.Value, 0.01D, CdblX(iva))
                    rsiva.Close() ' the rate of this line's VAT code
                    rsiva.Open("select * from tab_iva where codice=" & rsarticoli!aliquota.Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    ' The line gross adds the rate from tab_iva. With 10.00 and a rate of 22, the
                    ' value passed to Arrot is 10.00 × 1.22 = 12.20, and that result is added to
                    ' ivan.
                    Dim iv As Decimal = Arrot(imp * (1 + (rsiva!aliquota.Value / 100)), 0.01D, CdblX(imponibile))
                    ivan = ivan + iv
                    s &= "{"
                    s &= """id"": ""0"","
                    s &= """codice"": """","
                    s &= """nome"": " & JsonConvert.ToString(rsarticoli!descrizione.Value.ToString) & ","
                    s &= """um"": """ & rsarticoli!um.Value.ToString & ""","
                    s &= """quantita"": " & RValuta(rsarticoli!quantita.Value) & ","
                    s &= """descrizione"": """","
                    s &= """categoria"": """","
                    s &= """prezzo_netto"": " & RValuta(rsarticoli!prezzo.Value) & ","
                    s &= """prezzo_lordo"": " & RValuta(imp) & ","
                    s &= """cod_iva"": " & rsarticoli!codiceiva.Value & ","
                    s &= """tassabile"": true,"
                    s &= """sconto"": 0,"
                    s &= """applica_ra_contributi"": true,"
                    s &= """ordine"": " & j & ","
                    s &= """sconto_rosso"": 0,"
                    s &= """in_ddt"": false,"
                    s &= """magazzino"": true"
                    s &= "}"

                    rsarticoli.MoveNext()
                    ' A comma is written only when another line follows, so the array stays valid
                    ' JSON with no trailing comma.
                    If rsarticoli.EOF = False Then
                        s &= ","
                    End If
                End While
                rsarticoli.Close()
                s &= "],"

                'lista pagamenti
                s &= """lista_pagamenti"": ["
                s &= "{"
                s &= """data_scadenza"": """ & Format(CDate(rs!datadoc.Value), "dd/MM/yyyy") & ""","
                ' One payment covers the whole invoice, and its amount is the summed ivan
                ' formatted with SFormato. Its due date and settlement date are both the invoice
                ' date.
                s &= """importo"": " & RValuta(Format(ivan, SFormato)) & ","
                s &= """metodo"": ""not"","
                s &= """data_saldo"": """ & Format(CDate(rs!datadoc.Value), "dd/MM/yyyy") & """"
                s &= "}"
                s &= "],"

                ' The electronic-invoice block reuses the customer's recipient code and PEC read
                ' above, including a '0000000' set earlier in this pass.
                s &= """PA"": true,"
                s &= """PA_tipo_cliente"": ""B2B"","
                s &= """PA_codice"": """ & rsclienti!codicedestinatariopa.Value & ""","
                s &= """PA_pec"": """ & rsclienti!pec.Value & ""","
                s &= """PA_esigibilita"": ""I"","
                s &= """PA_modalita_pagamento"": ""MP01"","
                s &= """PA_istituto_credito"": """","
                s &= """PA_iban"": """","
                s &= """PA_beneficiario"": """","

                s &= """extra_anagrafica"": {"
                s &= """mail"": """ & rsclienti!pec.Value & ""","
                s &= """tel"": """ & rsclienti!telefono.Value & """"
                s &= "},"
                s &= """split_payment"": false "
                s &= "}"

                Dim url As String = "https://api.fattureincloud.it:443/v1/fatture/nuovo"
                ' A non-empty fattureincloud_url parameter replaces the default endpoint.
                If Parametri!fattureincloud_url.Value <> "" Then
                    url = Parametri!fattureincloud_url.Value
                End If
                Dim uri As New System.Uri(url)


                Dim characters As Char() = s.ToCharArray()
                ' The body is sent as UTF-8 bytes with a JSON content type.
                Dim data As Byte() = UTF8Encoding.UTF8.GetBytes(characters)
                Dim result As String = SendRequest(uri, data, "application/json", "POST")
                ' Any reply without the text "success" counts as a failure. The raw reply is shown
                ' and the invoice stays unmarked, so it can be selected and sent again.
                If InStr(result, "success") = 0 Then
                    MsgBox(result, MsgBoxStyle.Critical)
                Else
                    ' nomefilexml set to 'Esportata' is the only database record of a successful
                    ' send.
                    Conn.Execute("Update fatturedati set nomefilexml='Esportata' where idnumber=" & d)
                End If

                rs.Close()
                rsclienti.Close()
                rsiva.Close()
            End If
        Next
        ' The message appears after every selected row has been handled, even if some of them were
        ' rejected.
        MsgBox("Operazione completata", vbInformation)
    End Sub
End Class
