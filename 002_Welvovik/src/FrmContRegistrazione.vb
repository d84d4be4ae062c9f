' Imports an Italian electronic invoice into the accounting posting form and keeps the cost-centre
' boxes in sync. The invoice handler turns the chosen XML or .p7m file into XML text and reads
' values by XPath from the document root. It makes sure a clienti row exists for the seller's VAT
' number and then fills the form's grid controls, whose names end in a row key. The centre
' handlers look codes and ids up through the Welvovik0 entity context, and each writes into the
' box the other one watches.
Imports ADODB

Partial Public Class FrmContRegistrazione
    Inherits System.Windows.Forms.Form

#Region "Fattura Elettronica ============================================================"
    Private Sub Button9_Old(sender As Object, e As EventArgs) Handles Button9.Click
        Dim rs As New ADODB.Recordset
        Dim percorsoP7M As String
        Dim node As System.Xml.XmlNodeList
        Dim percorsoMinimo As String
        Dim i As Integer
        Dim Xml As String
        ' The dialog starts in a Desktop folder named after the current year, so the user lands on
        ' this year's invoices.
        percorsoP7M = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\FatturaElettronicaXML\" & Today.Year
        OpenFileDialog1.InitialDirectory = percorsoP7M
        OpenFileDialog1.Filter = "XML|*.xml;*.p7m"
        OpenFileDialog1.Title = "Seleziona la fattura elettronica"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        percorsoP7M = OpenFileDialog1.FileName
        percorsoMinimo = percorsoP7M
        ' Cancelling the dialog leaves FileName empty, and File.Exists is False for that, so the
        ' handler ends here.
        If Not IO.File.Exists(percorsoP7M) Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Xml = XmlDaP7m(percorsoP7M)
        ' An empty result from XmlDaP7m means there is no usable XML, so the wait cursor is reset
        ' before leaving.
        If Xml = "" Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Every import writes to the same assets\xmlfromp7m.xml file, overwriting the previous
        ' one, and the document is loaded from that copy.
        IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\assets\xmlfromp7m.xml", Xml)
        percorsoP7M = My.Application.Info.DirectoryPath & "\assets\xmlfromp7m.xml"

        i = 0
        'Carico XML selezionato
        Dim doc As New System.Xml.XmlDocument
        ' With no resolver, Load does not fetch external resources such as DTDs that the file
        ' refers to.
        doc.XmlResolver = Nothing
        doc.Load(percorsoP7M)
        '==============================================================================================
        '                                       CEDENTE
        '==============================================================================================
        Dim Nome, Cognome, Denominazione, RaggioneSociale As String
        Dim IdCodice As String
        Dim Indirizzo, NumeroCivico, CAP, Comune, Provincia As String
        Dim condizione As String
        condizione = "FatturaElettronicaHeader/CedentePrestatore/DatiAnagrafici/Anagrafica"
        ' Every path is relative to the document's root element.
        node = doc.DocumentElement.SelectNodes(condizione)
        ' Only the first matching node is read, even if the invoice repeats the block.
        Nome = ValoreElementoNodoXml(node.Item(0), "Nome")
        Cognome = ValoreElementoNodoXml(node.Item(0), "Cognome")
        Denominazione = ValoreElementoNodoXml(node.Item(0), "Denominazione")
        ' The three parts are always joined with spaces. A company with only a Denominazione of
        ' "ACME" gives "ACME" followed by two spaces.
        RaggioneSociale = Denominazione & " " & Cognome & " " & Nome

        condizione = "FatturaElettronicaHeader/CedentePrestatore/DatiAnagrafici/IdFiscaleIVA"
        node = doc.DocumentElement.SelectNodes(condizione)
        IdCodice = ValoreElementoNodoXml(node.Item(0), "IdCodice")

        condizione = "FatturaElettronicaHeader/CedentePrestatore/Sede"
        node = doc.DocumentElement.SelectNodes(condizione)
        Indirizzo = ValoreElementoNodoXml(node.Item(0), "Indirizzo")
        NumeroCivico = ValoreElementoNodoXml(node.Item(0), "NumeroCivico")
        CAP = ValoreElementoNodoXml(node.Item(0), "CAP")
        Comune = ValoreElementoNodoXml(node.Item(0), "Comune")
        Provincia = ValoreElementoNodoXml(node.Item(0), "Provincia")

        '==============================================================================================
        '                                       CONTROLLO CLIENTE
        '==============================================================================================
        condizione = "FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici/Anagrafica"
        node = doc.DocumentElement.SelectNodes(condizione)
        Nome = ValoreElementoNodoXml(node.Item(0), "Nome")
        Cognome = ValoreElementoNodoXml(node.Item(0), "Cognome")
        Denominazione = ValoreElementoNodoXml(node.Item(0), "Denominazione")
        Dim RaggioneSocialeCliente As String = Denominazione & " " & Cognome & " " & Nome

        'INSERISCO SE NON PRESENTE
        Dim RsColl As New ADODB.Recordset
        ' Causale 10 is the default, and it becomes 11 below when the document type is TD04.
        idcausale.Text = 10
        Dim sql As String = ""
        ' BOF right after opening means no client has this VAT number.
        rs.Open("Select * from clienti where partitaiva='" & Rp(IdCodice) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs.BOF Then

            ' The new code is the highest existing codice plus one, so a top code of 1500 gives
            ' 1501.
            RsColl.Open("Select * from clienti order by codice desc limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            sql = ""
            ' Each field starts with a comma, and Substring(1) drops the first one when the
            ' statement is built.
            sql &= ",codice=" & RsColl.Fields("codice").Value + 1
            sql &= ",ragione='" & Rp(RaggioneSociale) & "'"
            sql &= ",indirizzo='" & Rp(Indirizzo) & "'"
            sql &= ",cap='" & Rp(CAP) & "'"
            sql &= ",citta='" & Rp(Comune) & "'"
            sql &= ",provincia='" & Rp(Provincia) & "'"
            sql &= ",partitaiva='" & Rp(IdCodice) & "'"
            ' The update that follows fills the row whose id RecordVuotoMysql returns.
            Dim idrecord = RecordVuotoMysql("clienti", Conn, "id", 0)
            Conn.Execute("update clienti set " & sql.Substring(1) & " where id=" & idrecord)
            RsColl.Close()
        End If
        rs.Close()

        ' The query runs again so that a new client and an existing one both supply their codice
        ' to the first row's SottoConto.
        rs.Open("Select * from clienti where partitaiva='" & Rp(IdCodice) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            TableLayoutPanel1.Controls("SottoConto_" & s(0)).Text = rs.Fields("codice").Value
        End If
        rs.Close()
        '==============================================================================================
        '                           DATI GENERALI DOCUMENTO
        '==============================================================================================
        Dim DataDoc As String
        Dim NumeroDoc As String
        condizione = "FatturaElettronicaBody/DatiGenerali/DatiGeneraliDocumento"
        node = doc.DocumentElement.SelectNodes(condizione)
        DataDoc = ValoreElementoNodoXml(node.Item(0), "Data")
        ' CDate parses the invoice date, and the box shows it in the current culture's short date
        ' format.
        Datadocumento.Text = CDate(DataDoc).ToShortDateString
        NumeroDoc = ValoreElementoNodoXml(node.Item(0), "Numero")
        Me.NumeroDocumento.Text = NumeroDoc
        Dim TipoDocumento = ValoreElementoNodoXml(node.Item(0), "TipoDocumento")
        If TipoDocumento = "TD04" Then
            idcausale.Text = 11
        End If
        '==============================================================================================
        '               TOTALE IMPORTO => A PAREGGIO
        '==============================================================================================
        Dim TotaleImporto As Decimal = CdblX(ValoreElementoNodoXml(node.Item(0), "ImportoTotaleDocumento"))
        TableLayoutPanel1.Controls("ImportoAvere_" & s(0)).Text = TotaleImporto

        '==============================================================================================
        '               TOTALI RIEPILOGO
        '==============================================================================================
        Dim ImportoImponibile As Decimal
        Dim Imposta As Decimal
        Dim Aliquota As Decimal
        condizione = "FatturaElettronicaBody/DatiBeniServizi/DatiRiepilogo"
        node = doc.DocumentElement.SelectNodes(condizione)
        i = 0
        ' Each DatiRiepilogo block fills two grid rows: the taxable amount, then the tax with its
        ' rate in CI_. Two blocks fill rows 1 to 4, and rows 3 and 4 copy their Codice from rows 1
        ' and 2.
        For Each elemento As System.Xml.XmlElement In node
            ImportoImponibile = CdblX(ValoreElementoNodoXml(elemento, "ImponibileImporto"))
            Imposta = CdblX(ValoreElementoNodoXml(elemento, "Imposta"))
            Aliquota = CdblX(ValoreElementoNodoXml(elemento, "AliquotaIVA"))
            i += 1
            TableLayoutPanel1.Controls("Codice_" & s(i)).Text = TableLayoutPanel1.Controls("Codice_" & s(1)).Text
            TableLayoutPanel1.Controls("ImportoDare_" & s(i)).Text = ImportoImponibile
            i += 1
            TableLayoutPanel1.Controls("Codice_" & s(i)).Text = TableLayoutPanel1.Controls("Codice_" & s(2)).Text
            TableLayoutPanel1.Controls("ImportoDare_" & s(i)).Text = Imposta
            TableLayoutPanel1.Controls("CI_" & s(i)).Text = Aliquota
        Next

        Me.Cursor = Cursors.Default
    End Sub

#End Region

    Private Sub CentroCodice_TextChanged(sender As Object, e As EventArgs) Handles CentroCodice.TextChanged
        Using ctx As New Welvovik0.DBWelvovik
            ' Both boxes are cleared first, so a code with no match leaves the description and id
            ' empty.
            CentroDescrizione.Text = ""
            IdCentro.Text = ""
            Dim x1 = ctx.ContCentros.Where(Function(x) x.Codice = CentroCodice.Text).FirstOrDefault
            If Not IsNothing(x1) Then
                CentroDescrizione.Text = x1.Descrizione
                ' Changing IdCentro raises IdCentro_TextChanged, which looks the id up and writes
                ' the code back into CentroCodice.
                IdCentro.Text = x1.ID
            End If
        End Using
    End Sub
    Private Sub IdCentro_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub IdCentro_TextChanged(sender As Object, e As EventArgs) Handles IdCentro.TextChanged
        Using ctx As New Welvovik0.DBWelvovik
            ' The id text goes through CdblX before it is compared with ID. With no match,
            ' CentroCodice keeps its current text.
            Dim idCentroCercato As Double = CdblX(IdCentro.Text)
            Dim x1 = ctx.ContCentros.Where(Function(x) x.ID = idCentroCercato).FirstOrDefault
            If Not IsNothing(x1) Then
                CentroCodice.Text = x1.Codice
            End If
        End Using
    End Sub

    Private Sub CentroCodice_KeyDown(sender As Object, e As KeyEventArgs) Handles CentroCodice.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 passes the box, the ContCentri table, the typed text and the codice field to
            ' TabellaIdDescrizione.
            TabellaIdDescrizione(sender, "ContCentri", sender.text, "codice")
        End If
    End Sub
End Class
