Imports ADODB
Imports System.Text

Partial Module Module1
    ''' <summary>
    ''' Filled by CaricaParametri with the configured year, or the current year when none is set.
    ''' Mastrino uses it to build default date bounds such as 01/01/2024 and 31/12/2024.
    ''' </summary>
    Public MyAnnoContabile As String
    ''' <summary>
    ''' Rounding step for invoice amounts, set by CaricaParametri to 10^-digits: 0.01 for two
    ''' decimals, 0.001 for three.
    ''' </summary>
    Public NDec As Decimal
    ''' <summary>
    ''' When not empty, it adds a colore condition to the opening-balance sum in Mastrino; the
    ''' registration query itself does not filter on it.
    ''' </summary>
    Public Colore 'Colore azienda

    ''' <summary>
    ''' Builds a ledger view in an FrmElenco grid and shows it modally. The grid holds an optional
    ''' opening-balance row, then one header row per registration, the header row shared with its
    ''' first detail line. Detail lines carry a running balance and are followed by a blank row, a
    ''' Totale row and a Saldo row. The codice filter matches as a prefix and sottoconto as an exact
    ''' number. Dates that are missing or not valid default to the bounds of MyAnnoContabile.
    ''' </summary>
    Sub Mastrino(codice As String, sottoconto As String, dalladata As String, alladata As String)
        Dim Rs As Recordset = New RecordsetClass
        Dim Rs1 As Recordset = New RecordsetClass
        Dim Rsapp As Recordset = New RecordsetClass
        Dim RsDett As Recordset = New RecordsetClass
        Dim RsC As Recordset = New RecordsetClass
        Dim My As String
        Dim frm As Welvovik.FrmElenco = New Welvovik.FrmElenco()
        Dim Saldo As Decimal
        Dim Dare As Decimal
        Dim Avere As Decimal
        Dim Riga As Integer
        Dim raggruppamodificato As Boolean
        frm.Flag = "contregistrazione"
        Dim griglia = frm.griglia
        griglia.Rows.Clear()
        ' Column 0 holds the hidden registration id, and columns 10 and 11 receive NomeUtente and
        ' idprovenienza without headers being set here.
        griglia.ColumnCount = 12
        griglia.RowCount = 0
        griglia.Columns(1).HeaderText = "Data"
        griglia.Columns(2).HeaderText = "Causale"
        griglia.Columns(3).HeaderText = "Data doc."
        griglia.Columns(4).HeaderText = "Num. doc."
        griglia.Columns(5).HeaderText = "Conto"
        griglia.Columns(6).HeaderText = "Dare"
        griglia.Columns(7).HeaderText = "Avere"
        griglia.Columns(8).HeaderText = "Saldo prog."
        griglia.Columns(9).HeaderText = "Note"

        'Stile delle colonne
        griglia.Columns(0).Visible = False
        griglia.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        griglia.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        griglia.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Starts at -1 so each increment paired with Rows.Add points at the row just added.
        Riga = -1

        Saldo = 0
        Dare = 0
        Avere = 0
        'Saldo iniziale del mastrino specificato dalle condizioni
        If IsDate(dalladata) Then
            Riga += 1
            griglia.Rows.Add()
            My = "Select SUM(IMPORTOdare-importoavere) as Timp from Contregistrazionidett left join contregistrazionI on contregistrazionI.id=contregistrazionIdett.idregistrazione where 1=1 "
            My = My & " and dataregistrazione<str_to_date('" & Rp(dalladata) & "','%d/%m/%Y') "
            If codice <> "" Then
                My = My & " and codice like '" & Rp(codice) & "%'"
            End If

            If sottoconto <> "" Then
                My = My & " and sottoconto=" & Val(sottoconto)
            End If
            If Colore <> "" Then
                My = My & " and colore='" & Colore & "'"
            End If
            RsC.Open(My, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' Nulloto0 turns the NULL that SUM returns for no rows into 0, so an empty history
            ' still produces a zero opening row in the Dare column.
            Dim imp = Nulloto0(RsC.Fields("timp").Value)
            RsC.Close()
            griglia(2, Riga).Value = "Saldo precedente"
            ' A positive or zero balance goes in Dare and a negative one in Avere: dare 500 and
            ' avere 200 give 300 in Dare, while -150 gives 150 in Avere. This value also seeds the
            ' running totals.
            If imp >= 0 Then
                griglia(6, Riga).Value = Format(imp, SFormato)
                Dare += imp
                Avere = 0
            Else
                griglia(7, Riga).Value = Format(Math.Abs(imp), SFormato)
                Avere += Math.Abs(imp)
                Dare = 0
            End If
        End If

        ' Set to True and never changed here, so only the branches that read the alias
        ' idcontregistrazioni run.
        raggruppamodificato = True
        'scrive le registrazioni
        My = "Select Contregistrazioni.id as idContregistrazioni,Contregistrazioni.*,contcausali.descrizione as contcausalidescrizione from Contregistrazioni "
        My += " left join contcausali on contcausali.id=contregistrazioni.idcausale "
        My += " where true "
        If codice <> "" Then
            My &= " and Contregistrazioni.id in (select idregistrazione from Contregistrazionidett where codice like '" & Rp(codice) & "%')"
        End If
        If CdblX(sottoconto) <> 0 Then
            My &= " and Contregistrazioni.id in (select idregistrazione from Contregistrazionidett where sottoconto=" & CdblX(sottoconto) & ")"
        End If
        ' Without valid dates the range falls back to the whole accounting year: with
        ' MyAnnoContabile 2024 it runs from 01/01/2024 to 31/12/2024.
        If IsDate(dalladata) Then
            My &= " and dataregistrazione>=str_to_date('" & Rp(dalladata) & "','%d/%m/%Y') "
        Else
            dalladata = "01/01/" & MyAnnoContabile
            My &= " and dataregistrazione>=str_to_date('" & dalladata & "','%d/%m/%Y')  "
        End If
        If IsDate(alladata) Then
            My &= " and dataregistrazione<=str_to_date('" & Rp(alladata) & "','%d/%m/%Y') "
        Else
            alladata = "31/12/" & MyAnnoContabile

            My &= " and dataregistrazione<=str_to_date('" & alladata & "','%d/%m/%Y') "
        End If
        ' Chronological order with id as tie-breaker, so the running balance accumulates in
        ' posting order.
        My &= " order by dataregistrazione,contregistrazioni.id"
        Rs1.Open(My, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


        While Not Rs1.EOF
            Riga += 1
            griglia.Rows.Add()
            If raggruppamodificato = True Then
                griglia(0, Riga).Value = Rs1.Fields("idcontregistrazioni").Value
            Else
                griglia(0, Riga).Value = Rs1.Fields("[contregistrazioni.id]").Value
            End If
            griglia(1, Riga).Value = Format(Rs1.Fields("DataRegistrazione").Value, "d")
            griglia(2, Riga).Value = Rs1.Fields("contcausaliDescrizione").Value
            griglia(3, Riga).Value = NullotoVuoto(Rs1.Fields("DataDocumento").Value)
            griglia(4, Riga).Value = NullotoVuoto(Rs1.Fields("NumeroDocumento").Value)
            griglia(9, Riga).Value = NullotoVuoto(Trim(Rs1.Fields("Note").Value))
            griglia(10, Riga).Value = NullotoVuoto(Rs1.Fields("NomeUtente").Value)
            griglia(11, Riga).Value = NullotoVuoto(Rs1.Fields("idprovenienza").Value)
            ' RigaApp remembers the header row, and Riga steps back one. The first detail line
            ' then lands on the header row without adding a row: with the header at row 3, the
            ' first detail gets Riga 3 and writes there, and the second gets 4 and adds a row.
            Dim RigaApp = Riga
            Riga -= 1
            ' The detail's sottoconto is aliased so it can be read unambiguously despite the
            ' select * over the contpiano join.
            My = "Select *,Contregistrazionidett.sottoconto as Contregistrazionidettsottoconto from Contregistrazionidett left join contpiano on contpiano.codice=contregistrazionidett.codice where 1=1 "
            If raggruppamodificato = True Then
                My = My & " and idregistrazione=" & Rs1.Fields("idcontregistrazioni").Value
            Else
                My = My & " and idregistrazione=" & Rs1.Fields("[contregistrazioni.id]").Value
            End If
            ' The same codice and sottoconto filters apply here, so only the lines of the selected
            ' account are listed, not the other side of each registration.
            If codice <> "" Then
                My = My & " and Contregistrazionidett.codice like '" & Rp(codice) & "%'"
            End If
            If sottoconto <> "" Then
                My = My & " and Contregistrazionidett.sottoconto=" & Val(sottoconto)
            End If
            RsDett.Open(My, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Do While Not RsDett.EOF
                Riga += 1
                If Not RigaApp = Riga Then
                    griglia.Rows.Add()
                End If

                If raggruppamodificato = True Then
                    griglia(0, Riga).Value = Rs1.Fields("idcontregistrazioni").Value
                Else
                    griglia(0, Riga).Value = Rs1.Fields("[contregistrazioni.id]").Value
                End If
                ' Column 5 shows the chart-of-accounts description. When a clienti row has codice
                ' equal to the line's sottoconto, its ragione replaces it.
                griglia(5, Riga).Value = NullotoVuoto(RsDett.Fields("Descrizione").Value)
                Rsapp.Open("select * from clienti where codice=" & Nulloto0(RsDett.Fields("ContregistrazionidettSottoconto").Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not Rsapp.BOF Then
                    griglia(5, Riga).Value = Rsapp.Fields("ragione").Value
                End If

                ' Zero amounts leave the cell blank rather than showing 0.
                If RsDett.Fields("ImportoDare").Value <> 0 Then
                    griglia(6, Riga).Value = Format(RsDett.Fields("ImportoDare").Value, SFormato)
                End If
                If RsDett.Fields("ImportoAvere").Value <> 0 Then
                    griglia(7, Riga).Value = Format(RsDett.Fields("ImportoAvere").Value, SFormato)
                End If
                ' Column 8 is the progressive balance including the opening amount: opening dare
                ' 300 followed by a line with avere 100 shows 200.
                Dare += RsDett.Fields("ImportoDare").Value
                Avere += RsDett.Fields("ImportoAvere").Value
                griglia(8, Riga).Value = Format(Dare - Avere, SFormato)
                Rsapp.Close()
                RsDett.MoveNext()
            Loop
            RsDett.Close()
            Rs1.MoveNext()
        End While
        Rs1.Close()
        ' Blank separator row before the totals.
        Riga += 1
        griglia.Rows.Add()
        'Scrive il totale delle registrazioni del mastrino
        Riga += 1
        griglia.Rows.Add()
        griglia(2, Riga).Value = "Totale"
        griglia(6, Riga).Value = Format(Dare, SFormato)
        griglia(7, Riga).Value = Format(Avere, SFormato)

        'Scrive il Saldo del mastrino
        Riga += 1
        griglia.Rows.Add()
        griglia(2, Riga).Value = "Saldo"
        ' The difference goes under the larger side. When Dare equals Avere, a 0 appears in the
        ' Avere column.
        If Dare > Avere Then
            griglia(6, Riga).Value = Format(Dare - Avere, SFormato)
        Else
            griglia(7, Riga).Value = Format(Avere - Dare, SFormato)
        End If

        griglia = Nothing
        frm.ShowDialog()
        frm.Dispose()

    End Sub
    ''' <summary>
    ''' Opens a lookup list of contpiano entries whose code starts with, or whose description
    ''' contains, the text already typed in Controllo. ActControl is set first so the list form can
    ''' write the chosen value back.
    ''' </summary>
    Sub TabellaCodiceConto(ByVal Controllo As Control)
        Dim Rs As New ADODB.Recordset
        Dim Orderby As String
        Dim NomeTabella As String
        Dim frm As FrmListaGen = New FrmListaGen()
        ActControl = Controllo 'memorizza il controllo utilizzato su cui andrà a scrivere i dati
        Orderby = "codice"
        NomeTabella = "contpiano"
        Rs.Open("select * from " & NomeTabella & " where    (codice like '" & Rp(Controllo.Text) & "%' or descrizione like '%" & Rp(Controllo.Text) & "%')  order by " & Orderby, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        frm.Text = "Elenco voci"
        frm.Lista.ColumnCount = 2
        frm.Lista.RowCount = 0

        frm.Lista.Columns(0).HeaderText = "Codice"
        frm.Lista.Columns(1).HeaderText = "Descrizione"
        frm.Lista.Columns(0).Width = 100
        frm.Lista.Columns(1).Width = FrmListaGen.Lista.Width
        frm.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        frm.Lista.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Row index into frm.Lista, kept in step with each Rows.Add.
        Dim nmsg As Short = -1
        Do While Not Rs.EOF
            nmsg += 1
            frm.Lista.Rows.Add()

            frm.Lista.Item(0, nmsg).Value = Rs.Fields("Codice").Value
            frm.Lista.Item(1, nmsg).Value = Rs.Fields("descrizione").Value
            ' Codes whose characters from the third on are "00000" get one background color. Codes
            ' whose characters from the fifth on are "000" get another, e.g. "0100000" versus
            ' "0101000".
            If Rs.Fields("codice").Value.ToString().Substring(2) = "00000" Then
                frm.Lista.Rows.Item(nmsg).DefaultCellStyle.BackColor = Color.FromArgb(-32513)
            ElseIf Rs.Fields("codice").Value.ToString().Substring(4) = "000" Then
                frm.Lista.Rows.Item(nmsg).DefaultCellStyle.BackColor = Color.FromArgb(-128)
            End If
            Rs.MoveNext()
        Loop
        Rs.Close()
        ' The list is shown only when at least one entry matched. RowCount is trimmed to the rows
        ' actually filled.
        If nmsg > -1 Then
            frm.Lista.RowCount = nmsg + 1
            frm.ShowDialog()
        End If
        frm.Dispose()


    End Sub
    ''' <summary>
    ''' Recomputes a document total from its fatturearticoli rows. Each row's price goes through
    ''' four cascading percentage discounts and is multiplied by quantity. The row amounts are also
    ''' grouped by VAT rate in VAliq and VMerce, and the function returns their sum.
    ''' </summary>
    Public Function RicalcolaTotaledocumento(idnumber As Long) As Decimal
        Dim RsArt As Recordset = New Recordset
        Dim Rs As Recordset = New Recordset
        Dim Rstemp1 As Recordset = New Recordset
        Dim ImportoRiga As Single
        Dim Aliq As Integer
        Dim ImportoScontato As Single
        Dim ContigliTotaleMerce As Single
        Dim CodiceIVa As Decimal
        Dim PrezzoListino As Single
        'In quest funzione vengono ricalcolate tutte le informazioni inerenti il documento
        'in base alla tipologia del documento
        RsArt.Open("select * from fatturearticoli where numrecdati=" & idnumber, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Aliq = 0
        Dim TotaleMerce As Single
        Dim TotDascontare As Single
        Dim RigaTotaleMerce As Single
        Dim RigaTotDaScontare As Single
        Dim ContaDettagli As Integer
        If True Then
            TotaleMerce = 0
            TotDascontare = 0


            ContaDettagli = 0
            ' Buckets are used from index 1, so the arrays fit at most ten distinct rates before
            ' an index error.
            Dim VMerce(10) As Single
            Dim VAliq(10) As Single
            ' RsApp and RsArt refer to the same recordset, so the discount fields read through
            ' RsArt belong to the current row.
            Dim RsApp = RsArt
            Do While Not RsApp.EOF
                Aliq = mylibreria.Nulloto0(RsApp.Fields("aliquota").Value)
                PrezzoListino = RsApp.Fields("prezzo_unitario").Value
                ' A zero price skips the rate lookup and uses 0, which leaves the row at zero
                ' anyway.
                If PrezzoListino <> 0 Then
                    CodiceIVa = CercaCodiceIva(Aliq)
                Else
                    CodiceIVa = 0
                End If
                'se il prezzo è scorporato dalla iva lo re-include
                If Parametri.Fields("TRATTAMENTOIVAADEBITO").Value Then
                    ImportoRiga = PrezzoListino * (1 - (Nulloto0(RsArt.Fields("sconto1").Value) / 100)) * (1 - (Nulloto0(RsArt.Fields("sconto2").Value) / 100)) * (1 - (Nulloto0(RsArt.Fields("sconto3").Value) / 100)) * (1 - (Nulloto0(RsArt.Fields("sconto4").Value) / 100))
                Else
                    ImportoRiga = (PrezzoListino / (1 + (CodiceIVa / 100))) * (1 - (Nulloto0(RsArt.Fields("sconto1").Value) / 100)) * (1 - (Nulloto0(RsArt.Fields("sconto2").Value) / 100)) * (1 - (Nulloto0(RsArt.Fields("sconto3").Value) / 100)) * (1 - (Nulloto0(RsArt.Fields("sconto4").Value) / 100))
                End If
                ' A zero quantity counts as one unit, so the discounted unit price is taken as the
                ' row amount.
                If RsApp.Fields("Quantità").Value <> 0 Then
                    RigaTotaleMerce = RsApp.Fields("Quantità").Value * ImportoRiga
                    RigaTotDaScontare = RsApp.Fields("Quantità").Value * ImportoRiga
                Else
                    RigaTotaleMerce = ImportoRiga
                    RigaTotDaScontare = ImportoRiga
                End If

                TotaleMerce = TotaleMerce + RigaTotaleMerce
                TotDascontare = TotDascontare + RigaTotDaScontare
                If Not RigaTotaleMerce = 0 Then
                    For i As Integer = 1 To ContaDettagli
                        ' The first rate already seen gets the amount added to its bucket, and
                        ' GoTo success skips creating a new bucket.
                        If RsApp.Fields("aliquota").Value = VAliq(i) Then
                            VMerce(i) = VMerce(i) + RigaTotaleMerce
                            GoTo success
                        End If
                    Next
                    ContaDettagli = ContaDettagli + 1
                    VAliq(ContaDettagli) = Aliq
                    VMerce(ContaDettagli) = RigaTotaleMerce
                End If
success:
                'calcolo il totale di questa riga per la riga stessa
                Dim SingleMer = Arrot(RsApp.Fields("prezzo_unitario").Value, NDec, 0)
                Dim TotDaRigaMerce As Single = RsApp.Fields("Quantità").Value * SingleMer
                ContigliTotaleMerce = ContigliTotaleMerce + TotDaRigaMerce
                RsApp.MoveNext()
            Loop
            RsApp = Nothing
            RsArt.Close()
            ' TotDascontare and TotaleMerce accumulated identical values, so ImportoScontato is 0.
            ' The returned value therefore equals the sum of the rate buckets, which is the total
            ' of all row amounts.
            ImportoScontato = (TotDascontare) - (TotaleMerce)


            TotDascontare = 0
            For t As Integer = 1 To ContaDettagli
                TotDascontare = TotDascontare + VMerce(t)
            Next t
            TotaleMerce = TotDascontare - ImportoScontato

            RicalcolaTotaledocumento = TotDascontare + ImportoScontato

        End If

    End Function

    Private Sub AvviaAnteprima()
        ' Imposta il thread che visualizzerà il form
        Dim threadForm1 As New Threading.Thread(AddressOf MostraAnteprima)
        threadForm1.Start()

        Dim PathApp As Diagnostics.ProcessStartInfo = New Diagnostics.ProcessStartInfo("C:\percorso\del\tuo\file.exe")
        Dim pApp As Diagnostics.Process
        pApp = Diagnostics.Process.Start(PathApp)

    End Sub
    Private Sub MostraAnteprima()
        Dim AnteprimaFrm As FrmAnteprima = New FrmAnteprima()

        AnteprimaFrm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Returns the purchase VAT code when it is non-zero, otherwise the sale code: (22, 0) gives 22
    ''' and (22, 10) gives 10.
    ''' </summary>
    Public Function codiceivaCarico_func(codiceivavendita As Integer, cod_ivaCarico As Integer) As Integer
        'cerco se sulla scheda articolo c'è una aliquota caricata altrimenti mantengo quella di vendita
        Dim ris As Double = CdblX(codiceivavendita)
        If CdblX(cod_ivaCarico) <> 0 Then
            ris = CdblX(cod_ivaCarico)
        End If
        Return ris
    End Function
    ''PER PASSARE A MYSQL
    Public Function SqlRemoto(MyPaginaServizio As String, NomeArchivio As String, MyQuery As String) As String
        Dim strconn As String = ""
        Dim webcl As New System.Net.WebClient

        strconn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NomeArchivio
        Dim myinizio = MyPaginaServizio & "?pwd=PASSWORD_PLACEHOLDER&strconn=" & strconn & "&stringasql=" & MyQuery
        ' EscapeDataString keeps semicolons, spaces, quotes and equals signs in the connection
        ' string and SQL from breaking the query string.
        Dim myurl As System.Uri = New System.Uri(MyPaginaServizio & "?pwd=PASSWORD_PLACEHOLDER&strconn=" & System.Uri.EscapeDataString(strconn) & "&stringasql=" & System.Uri.EscapeDataString(MyQuery))

        'Creo l'oggetto HTTP request
        Dim myReq As System.Net.WebRequest = System.Net.HttpWebRequest.Create(myurl)

        'Ottengo la risposta a mezzo del metodo GetResponse() 
        Dim myResp As System.Net.WebResponse

        'In lettura 
        myResp = myReq.GetResponse

        'Leggo il risultato in binario 
        Dim nreadrow As Integer = 0
        ' Declares indexes 0 to 128, but each Read asks for at most 128 bytes.
        Dim myReadByte(128) As Byte
        Dim memStream As System.IO.Stream = myResp.GetResponseStream()

        nreadrow = memStream.Read(myReadByte, 0, 128)
        'restituisco il valore
        Dim StrRisp As New System.IO.MemoryStream

        ' Read returns 0 only at end of stream. All chunks are collected first and decoded once,
        ' so a multi-byte UTF-8 character split across chunks still decodes correctly.
        Do While nreadrow <> 0
            StrRisp.Write(myReadByte, 0, nreadrow)
            nreadrow = memStream.Read(myReadByte, 0, 128)
        Loop
        memStream.Close()
        myResp.Close()
        Return (System.Text.Encoding.UTF8.GetString(StrRisp.ToArray()))

    End Function
    ''' <summary>
    ''' Average unit cost of Myquantità units under FIFO as of Alladata. The stock held on that date
    ''' is valued by the most recent loads. Any shortfall is valued at an initial or fallback cost,
    ''' and the oldest of those layers are consumed first.
    ''' </summary>
    Public Function CostoFifo(idarticolo As Long, Myquantità As Single, Optional Alladata As String = "") As Decimal
        Dim Rs As Recordset = New Recordset
        Dim RsArt As Recordset = New Recordset
        Dim Somma
        Dim Contaquantità As Single
        Dim i As Integer
        Dim costoArt As Decimal
        Dim Quantitàcosto As Quantitacosto
        Dim VQuantita As List(Of Quantitacosto) = New List(Of Quantitacosto)
        ' Today's short date is used as the default. The SQL parses dates with %d/%m/%Y, so that
        ' day/month/year format is expected.
        If Alladata = "" Then Alladata = Today.ToShortDateString
        RsArt.Open("select * from magazz where id=" & idarticolo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' An unknown article id yields a cost of 0.
        If RsArt.BOF Then
            RsArt.Close()
            Return 0
        End If
        'Calcola la quantità disponibile a magazzino da tutti i movimenti fuori dalla data specificata

        Somma = RsArt.Fields("esistenza1").Value + RsArt.Fields("esistenza2").Value + RsArt.Fields("esistenza3").Value
        ' Summing quantita×segno×(-1) over movements after the date undoes them. Added to the
        ' current three stock fields, this gives the stock as it stood on Alladata.
        Rs.Open("select sum(quantita*segno*(-1)) as tot from storico where storico.idarticolo=" & RsArt.Fields("ID").Value & " and data > str_to_date('" & Rp(Alladata) & "','%d/%m/%Y') ", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Somma += Nulloto0(Rs.Fields("tot").Value)
        Rs.Close()
        'Genero l'elenco delle quantità
        Dim My As String = ""

        My = "select * from storico where idarticolo=" & RsArt.Fields("Id").Value & " and tipomov=2 "
        If IsDate(Alladata) Then My &= " and data<=str_to_date('" & Rp(Alladata) & "','%d/%m/%Y')"
        'evito tutti gli storici NON scaricati se è impostata la data iniziale
        If IsDate(RsArt.Fields("Datagiacenzainiziale").Value) Then My &= " and data>=str_to_date('" & RsArt.Fields("Datagiacenzainiziale").Value & "','%d/%m/%Y')"
        ' Loads come newest first. Under FIFO the most recent loads are the ones still in stock,
        ' so they are collected until their quantities cover Somma.
        My &= "  order by data desc,idnum desc"
        Rs.Open(My, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Contaquantità = 0
        Do While Not Rs.EOF
            'se raggiungo il valore della giacenza attuale, esco dal ciclo
            If Contaquantità + Rs.Fields("quantita").Value >= Somma Then
                'se è avvenuto un esaurimento di magazzino, tutti i carichi oltre il valore di esistenza vanno esclusi
                Quantitàcosto.Quantita = Somma - Contaquantità
                Quantitàcosto.Costo = Rs.Fields("costou").Value
                VQuantita.Add(Quantitàcosto)
                Contaquantità = Somma

                Exit Do
            End If
            ' A whole load fits under the remaining stock, so it becomes a layer at its full
            ' quantity.
            Contaquantità += Rs.Fields("quantita").Value
            Quantitàcosto.Quantita = Rs.Fields("quantita").Value
            Quantitàcosto.Costo = Rs.Fields("costou").Value
            VQuantita.Add(Quantitàcosto)
            Rs.MoveNext()
        Loop
        Rs.Close()
        If Contaquantità < Somma Then
            Quantitàcosto.Quantita = Somma - Contaquantità
            'Estrae il costo medio iniziale da considerare come costo delle quantita parziale iniziali
            costoArt = Nulloto0(RsArt.Fields("costomedioiniziale").Value)
            'Se il costo iniziale è 0 significa che al carico non è stato inserito il costo dell articolo come costo storico
            'In questo caso si valorizza con il dato dell ultimo costo di carico dell articolo
            'Se costo medio iniziale mancante valorizzo con l'ultimo carico in memoria quantitacosto oppure costo medio 
            If costoArt = 0 Then
                ' Since the list is ordered newest first, its last element is the oldest load
                ' collected.
                If VQuantita.Count > 0 Then
                    costoArt = VQuantita(VQuantita.Count - 1).Costo
                Else
                    'Nel caso il magazzino non abbia avuto movimenti scarico il costo medio tecnico inserito nel primo carico
                    costoArt = RsArt.Fields("costo").Value
                End If
            End If
            Quantitàcosto.Costo = costoArt
            VQuantita.Add(Quantitàcosto)
            Contaquantità = Somma
        End If


        'Calcolo il costo Fifo dalla quntità dell'articolo
        Dim ValoreTemporaneo As Single
        Dim QuantitaTemp As Single
        ValoreTemporaneo = 0
        QuantitaTemp = 0
        ' Walking from the end of the list consumes the oldest layers first. For layers [10@5,
        ' 5@4] and Myquantità 8, it takes 5@4 then 3@5, giving 35/8 = 4.375.
        For i = VQuantita.Count - 1 To 0 Step -1
            Dim qapp = VQuantita(i).Quantita
            ' Clips the layer so no more than Myquantità is taken in total.
            If QuantitaTemp + qapp > Myquantità Then
                qapp = Myquantità - QuantitaTemp
            End If
            QuantitaTemp += qapp
            ValoreTemporaneo += (qapp * VQuantita(i).Costo)
            If QuantitaTemp >= Myquantità Then
                Exit For
            End If
        Next
        ' A Myquantità of zero, or no quantity available, leaves QuantitaTemp at 0. The article's
        ' costo field is then returned instead of dividing by zero.
        If QuantitaTemp <> 0 Then
            CostoFifo = ValoreTemporaneo / QuantitaTemp
        Else
            CostoFifo = RsArt.Fields("costo").Value
        End If
        RsArt.Close()
    End Function
End Module
