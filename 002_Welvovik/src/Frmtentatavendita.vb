Imports Welvovik.mylibreria
Imports Welvovik.extradb
Imports ADODB
Imports System.IO
Imports MySql.Data.MySqlClient
Imports Welvovik.Module1
''' <summary>
''' Shows a list of the articles in stock in a chosen warehouse (1, 2 or 3), with stock optionally
''' rolled back to an earlier date, and prints it to an xlsx template under a progressive document
''' number. It also exchanges data with the ECR through text files in a folder configured for each
''' PC. riempigriglia fills the grid, and Button6, Button1 and the export read from it. Button3
''' writes the article list, and Button3 and Button4 each run demovb.exe through cmd with a command
''' string taken from a field on the form. Button7 turns the received file into vendite rows and
''' opens frmArticoloscarico. Load restores the form's fields from saved defaults, and FormClosing
''' saves them again.
''' </summary>
Public Class Frmtentatavendita

    ''' <summary>
    ''' Rebuilds the grid from scratch on each call. It adds one row per article whose resulting
    ''' stock is positive, then one blank row and one totals row; Button6 relies on these two
    ''' trailing rows.
    ''' </summary>
    Private Sub riempigriglia()
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim rs3 As New ADODB.Recordset
        Dim rs5 As New ADODB.Recordset
        Dim mfiltro As String
        mfiltro = ""
        ' Only warehouses 1 to 3 pass. The warehouse number is also put into the column name
        ' esistenzaN used in the query and field reads below.
        If magazzino.Text <> "1" And magazzino.Text <> "2" And magazzino.Text <> "3" Then
            griglia.Rows.Clear()
            MsgBox("Magazzino indicato errato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        With griglia
            .Rows.Clear()
            ' Setting ColumnCount to 0 drops the columns from a previous call, so repeated fills
            ' don't add duplicate columns.
            .ColumnCount = 0
            .Columns.Add("id", "Id")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("Quantità", "Quantità")
            .Columns.Add("costo", "Costo")
            .Columns.Add("giacenza", "Giacenza")
            ' The id, costo and giacenza columns are still filled while hidden, and the totals row
            ' writes its value into giacenza.
            .Columns("id").Visible = False
            .Columns("costo").Visible = False
            .Columns("giacenza").Visible = False
            .Columns("costo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Quantità").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("giacenza").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dim querysql As String
            ' The server filters on today's stock, so an article at zero today is not listed even
            ' if it had stock on an earlier Data.
            querysql = "select * from magazz where esistenza" + magazzino.Text + ">0 order by descrizione"
            rs.Open(querysql, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' RecordCount sets the progress bar range, and the bar advances once per record read,
            ' skipped rows included.
            If rs.BOF = False Then
                ProgressBar1.Maximum = rs.RecordCount
                ProgressBar1.Value = 0
            End If
            Dim totquantita As Decimal = 0
            Dim totvalore As Decimal = 0
            Dim qta As Decimal = 0
            Me.Cursor = Cursors.WaitCursor
            Dim esistenza As Single = 0
            ' Starts at -1 so that after each Rows.Add it holds the index of the row just added: 0
            ' for the first row.
            Dim CONTARIGA As Integer = -1
            While rs.EOF = False
                ProgressBar1.Value += 1
                If magazzino.Text <> "" Then
                    esistenza = Nulloto0(rs.Fields("esistenza" + magazzino.Text).Value)
                Else
                    esistenza = Nulloto0(rs.Fields("esistenza1").Value) + Nulloto0(rs.Fields("esistenza2").Value) + Nulloto0(rs.Fields("esistenza3").Value)
                End If

                ' If Data is a date other than today, stock is rolled back by adding
                ' quantita*segno*(-1) for each storico movement after that date in this warehouse.
                ' Example: stock 10 and one later movement with quantita 4 and segno -1 gives
                ' 4*(-1)*(-1)=4, so 14.
                If IsDate(Data.Text) Then
                    If DateValue(Data.Text) <> DateValue(Today.ToShortDateString) Then
                        ' The date is written as dd/MM/yyyy with the invariant culture to match
                        ' the '%d/%m/%Y' pattern of str_to_date. Movements on Data itself are
                        ' kept, because the test is strictly greater.
                        rs5.Open("select sum(quantita*segno*(-1)) as tot from storico where storico.idarticolo=" & rs.Fields("ID").Value & " and data > str_to_date('" & DateValue(Data.Text).ToString("dd'/'MM'/'yyyy", Globalization.CultureInfo.InvariantCulture) & "','%d/%m/%Y') " & IIf(magazzino.Text <> "0", "and magazzino=" + magazzino.Text, ""), Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        esistenza += Nulloto0(rs5.Fields("tot").Value)
                        rs5.Close()
                    End If
                End If
                Dim costo As Decimal = Nulloto0(rs.Fields("costo").Value)

                ' A row whose rolled-back stock is zero or negative is skipped: the label only
                ' moves to the next record, so it adds nothing to the totals.
                If esistenza <= 0 Then
                    GoTo saltariga
                End If
                CONTARIGA += 1
                .Rows.Add()
                .Item("id", CONTARIGA).Value = rs.Fields("Id").Value
                .Item("codice", CONTARIGA).Value = rs.Fields("codice").Value
                .Item("descrizione", CONTARIGA).Value = rs.Fields("Descrizione").Value
                .Item("um", CONTARIGA).Value = rs.Fields("um1").Value
                .Item("Quantità", CONTARIGA).Value = esistenza
                totquantita += esistenza
                .Item("costo", CONTARIGA).Value = Format(costo, SFormato)
                ' The hidden value is stock times cost, formatted with SFormato, while totvalore
                ' adds up the unformatted product.
                .Item("giacenza", CONTARIGA).Value = Format(esistenza * costo, SFormato)
                totvalore += esistenza * costo
saltariga:
                rs.MoveNext()
            End While
            rs.Close()
            ' After the loop, a blank separator row is added, then the totals row. Its quantity is
            ' truncated by Int, so 12.5 shows as 12.
            CONTARIGA += 1
            .Rows.Add()
            CONTARIGA += 1
            .Rows.Add()
            .Item("Quantità", CONTARIGA).Value = Int(totquantita)
            .Item("giacenza", CONTARIGA).Value = Format(totvalore, SFormato)
            Me.Cursor = Cursors.Default
        End With
    End Sub

    ''' <summary>
    ''' Each field is saved under a key with 0 as the last argument. Load reads the same keys, so
    ''' the two lists must stay in step.
    ''' </summary>
    Private Sub Frmtentatavendita_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ScriviValoredefault("magazzino", magazzino.Text, 0)
        ScriviValoredefault("automezzo", automezzo.Text, 0)
        ScriviValoredefault("targa", targa.Text, 0)
        ScriviValoredefault("trasportatore", trasportatore.Text, 0)
        ScriviValoredefault("oracarico", oracarico.Text, 0)
        ScriviValoredefault("orauscita", orauscita.Text, 0)
        ScriviValoredefault("stringatrasmissioneecr", stringatrasmissioneecr.Text, 0)
        ScriviValoredefault("stringaricevivendutoecr", stringaricevivendutoecr.Text, 0)
    End Sub

    Private Sub FrmClientiLista_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub FrmClientiLista_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape closes the form from any key press that reaches this handler.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmClientiLista_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Data.Text = Today.ToShortDateString
        ' The next number is the stored numero for DDTTentatavendita, in warehouse 0 or
        ' MagazzinoMain, plus one: a stored 41 shows 42.
        numero.Text = CdblX(PrimoCampoPrimoRecord("select numero from progressivi1 where tipo='DDTTentatavendita' and (magazzino=0 or magazzino=" & MagazzinoMain & ")", Nothing)) + 1
        magazzino.Text = LeggiValoredefault("magazzino", 0)
        automezzo.Text = LeggiValoredefault("automezzo", 0)
        targa.Text = LeggiValoredefault("targa", 0)
        trasportatore.Text = LeggiValoredefault("trasportatore", 0)
        oracarico.Text = LeggiValoredefault("oracarico", 0)
        orauscita.Text = LeggiValoredefault("orauscita", 0)
        stringatrasmissioneecr.Text = LeggiValoredefault("stringatrasmissioneecr", 0)
        stringaricevivendutoecr.Text = LeggiValoredefault("stringaricevivendutoecr", 0)
    End Sub

    Private Sub btnchiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is attached to ncolli. F2 opens TabellaAnagrafica for that
    ''' field.
    ''' </summary>
    Private Sub codfornitore_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ncolli.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "")
        End If
    End Sub
    Private Function CreaQuery() As Object
        Dim mstringa As String
        mstringa = "select * from magazz where  "
        mstringa += " order by descrizione"
        Return mstringa
    End Function

    ''' <summary>
    ''' RiempiStampanti must come after InitializeComponent, because cmbstampanti only exists once
    ''' the designer code has run.
    ''' </summary>
    Public Sub New()
        ' Questa chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        RiempiStampanti(cmbstampanti)
    End Sub
    Private Sub Data_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Data.TextChanged
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The number is read again before printing, so a counter advanced since the form opened is
        ' picked up.
        numero.Text = CdblX(PrimoCampoPrimoRecord("select numero from progressivi1 where tipo='DDTTentatavendita' and (magazzino=0 or magazzino=" & MagazzinoMain & ")", Nothing)) + 1
        riempigriglia()
        ' riempigriglia adds at least two rows whenever the warehouse is valid, so fewer rows here
        ' means it stopped at the warehouse check.
        If griglia.RowCount < 2 Then Exit Sub ' wrong warehouse: riempigriglia said so and emptied the grid
        ' Removes the blank and totals rows, so only the article rows reach the printed template.
        griglia.RowCount -= 2
        Stampaxlsx(My.Application.Info.DirectoryPath & "\filecampione\tentatavendita.xlsx", Me, Nothing, cmbstampanti.Text, False, "", True, 1, False)
        If MsgBox("Avanzare il numero progressivo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            ' Stores the number just printed as the current one, then shows the next. Answering No
            ' leaves both the stored and the displayed number unchanged.
            Conn.Execute("update progressivi1 set numero=" & CdblX(numero.Text) & " where tipo='DDTTentatavendita' and lettera=''")
            numero.Text = CdblX(numero.Text) + 1
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The FrmElenco copy includes the blank and totals rows, since nothing removes them here.
        riempigriglia()
        Dim elenco As New FrmElenco
        elenco.Flag = "anagraficaarticolo"
        DuplicaGriglia(griglia, elenco.griglia)
        elenco.ShowDialog()
        elenco.Dispose()
    End Sub

    ''' <summary>
    ''' Puts the warehouse's total stock into ncolli and the total of Int(stock*conver12/1000) into
    ''' pesokg. The truncation is done per article: stock 3 with conver12 500 gives 1.5, which adds
    ''' 1.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim rs As New ADODB.Recordset

        Dim mfiltro As String
        mfiltro = ""
        If magazzino.Text <> "1" And magazzino.Text <> "2" And magazzino.Text <> "3" Then
            MsgBox("Magazzino indicato errato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim querysql As String
        querysql = "select * from magazz where esistenza" + magazzino.Text + ">0 order by descrizione"
        rs.Open(querysql, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Dim totvalore As Decimal = 0
        Me.Cursor = Cursors.WaitCursor
        Dim esistenza As Single = 0
        Dim pezzi As Single = 0
        While rs.EOF = False
            ' Today's stock is summed with no date rollback, unlike riempigriglia.
            esistenza += Nulloto0(rs.Fields("esistenza" + magazzino.Text).Value)
            pezzi += Int(Nulloto0(rs.Fields("esistenza" + magazzino.Text).Value) * rs.Fields("conver12").Value / 1000)
            rs.MoveNext()
        End While
        rs.Close()
        ncolli.Text = esistenza
        pesokg.Text = pezzi
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds one line per article: IM, codice, the description in quotes, 0, 0, the department,
    ''' then three prices in cents. All lines are written to articoli.txt for demovb.exe to send.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim rs, rs1 As New ADODB.Recordset

        Dim querysql As String
        querysql = "select * from magazz where true "
        querysql += " order by descrizione"
        rs.Open(querysql, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Moving to the last record makes RecordCount available for the prompt, and MoveFirst goes
        ' back to the start for the loop.
        rs.MoveLast()
        Dim qta As Integer = rs.RecordCount
        rs.MoveFirst()
        If MsgBox("Iniziare l'invio di n. " & qta & " articoli all'ECR. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim s As String = ""
        While rs.EOF = False
            rs1.Open("select * from tab_iva where codice=" & rs.Fields("codiceiva").Value, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            s += "IM"
            s += "," & rs.Fields("codice").Value
            ' The description is cut to 16 characters. Commas become dots so they don't split the
            ' comma-separated line, and apostrophes are removed because the field is quoted with
            ' them.
            s += ",'" + Replace(Replace(Strings.Left(rs.Fields("Descrizione").Value, 16), ",", "."), "'", "") + "'"
            s += ",0"
            s += ",0"
            ' The department comes from the tab_iva row of the article's VAT code. It is 1 when
            ' there is no such row or its reparto is empty.
            If rs1.BOF = False AndAlso rs1.Fields("reparto").Value <> "" Then
                s += "," & rs1.Fields("reparto").Value
            Else
                s += ",1"
            End If
            ' The price is multiplied by 100 and truncated to whole cents, and any separators are
            ' stripped: 2.499 becomes 249.9, then 249.
            s += "," + Int(rs.Fields("prezzo1").Value * 100).ToString.Replace(",", "").Replace(".", "") 'prezzo 1
            s += "," + Int(rs.Fields("prezzo2").Value * 100).ToString.Replace(",", "").Replace(".", "") 'prezzo 2
            s += "," + Int(rs.Fields("prezzo3").Value * 100).ToString.Replace(",", "").Replace(".", "") 'prezzo 3
            s += vbNewLine
            rs1.Close()
            rs.MoveNext()
        End While
        rs.Close()
        ' The output folder is percorsoscontrini from this PC's parametriperpc row, and
        ' articoli.txt there is overwritten on each send.
        rs1.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Dim percorso As String = rs1.Fields("percorsoscontrini").Value.ToString
        rs1.Close()
        System.IO.File.WriteAllText(percorso + "\articoli.txt", s)
        Dim processo As New Process
        processo.StartInfo.FileName = "cmd.exe"
        processo.StartInfo.UseShellExecute = False
        processo.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
        processo.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
        processo.StartInfo.RedirectStandardInput = True
        processo.StartInfo.RedirectStandardOutput = True
        ' cmd runs in the application folder. Closing its input after the single command makes it
        ' exit, so WaitForExit returns when demovb.exe has finished.
        processo.Start()
        Dim sIn = processo.StandardInput
        Dim sOut = processo.StandardOutput
        sIn.WriteLine("demovb.exe " + stringatrasmissioneecr.Text)
        sIn.Close()
        processo.WaitForExit()
        processo.Close()
        Me.Cursor = Cursors.Default
        MsgBox("Trasmissione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Runs demovb.exe with the receive string in the same way as Button3, but shows no wait cursor
    ''' and no closing message.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim processo As New Process
        processo.StartInfo.FileName = "cmd.exe"
        processo.StartInfo.UseShellExecute = False
        processo.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
        processo.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
        processo.StartInfo.RedirectStandardInput = True
        processo.StartInfo.RedirectStandardOutput = True
        processo.Start()
        Dim sIn = processo.StandardInput
        Dim sOut = processo.StandardOutput
        sIn.WriteLine("demovb.exe " + stringaricevivendutoecr.Text)
        sIn.Close()
        processo.WaitForExit()
        processo.Close()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Panel1.Visible = True
    End Sub

    ''' <summary>
    ''' Reads ricevuto.txt from this PC's folder after a pause and archives a copy. It then adds one
    ''' vendite row per recognised article with a nonzero quantity, closes the form and opens
    ''' frmArticoloscarico.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim rs As New ADODB.Recordset
        rs.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Dim percorso As String = rs.Fields("percorsoscontrini").Value.ToString
        rs.Close()

        ' Blocks the UI thread for five seconds before looking for the file.
        System.Threading.Thread.Sleep(5000)

        Dim percorsoricevuto As String = percorso + "\ricevuto.txt"
        If IO.File.Exists(percorsoricevuto) = False Then
            MsgBox("File non trovato: " + percorsoricevuto, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The copy goes to filetemp under PercorsoArchivio with an adessorovescio() suffix, and an
        ' existing file of the same name is overwritten.
        IO.File.Copy(percorso + "\ricevuto.txt", PercorsoArchivio + "\filetemp\ricevuto_" & adessorovescio() & ".txt", True)


        ' Counts the tipooperazione 1 rows already held for this Cassan and Sottocassan. If the
        ' user continues, the new rows are added to them.
        If PrimoCampoPrimoRecord("select count(*) from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan, Nothing) > 0 Then
            If MsgBox("Attenzione, griglia vendita con articoli. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim contenuto As String = System.IO.File.ReadAllText(percorsoricevuto, System.Text.Encoding.GetEncoding(1252))
        Dim righericevuto() As String
        ' Lines are split on carriage return only. Each line is then split on commas, and fields
        ' 0, 8 and 9 are used.
        righericevuto = contenuto.Split(Chr(13))
        Dim riga1a() As String
        Dim numerorighe As Integer = 0

        For Each riga1 As String In righericevuto
            riga1a = riga1.Split(",")
            ' Field 0 is turned into a number and formatted with "#", so "00123" looks up codice
            ' '123'.
            rs.Open("Select * from magazz where codice='" & Format(CdblX(riga1a(0)), "#") & "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs.BOF = False Then
                ' Quantity is field 8 divided by 1000 and truncated: 2500 gives 2, and anything
                ' under 1000 gives 0, so the line is skipped.
                If Int(CdblX(riga1a(8)) / 1000) <> 0 Then
                    numerorighe += 1
                    ' RecordVuotoMysql returns the idpos of a new empty vendite record, which the
                    ' update below fills. Substring(1) drops the leading comma of the SET list.
                    Dim codicerec As Long = RecordVuotoMysql("vendite", Conn, "idpos", 0) 'Codice nuovo record
                    Dim querys As String = ""
                    querys += ",tipooperazione=1"
                    querys += ",cassan=" & Cassan
                    querys += ",sottocassan=" & Sottocassan
                    querys += ",idarticolo=" & rs.Fields("id").Value
                    querys += ",codice='" & Rp(rs.Fields("codice").Value) & "'"
                    querys += ",descrizione='" & Rp(rs.Fields("descrizione").Value) & "'"
                    querys += ",um='" & Rp(rs.Fields("um1").Value) & "'"
                    querys += ",quantità=" & RValuta(Int(CdblX(riga1a(8)) / 1000))
                    ' Unit price is field 9 in cents divided by the truncated quantity: field 9 of
                    ' 1000 with field 8 of 2000 gives 10.00/2 = 5.00.
                    querys += ",prezzo_unitario=" & RValuta(CdblX(riga1a(9) / 100) / Int(CdblX(riga1a(8)) / 1000))
                    querys += ",aliquota=" & rs.Fields("codiceiva").Value
                    Conn.Execute("update vendite set " + querys.Substring(1) + " where idpos=" & codicerec)
                End If
            End If
            rs.Close()
        Next
        Me.Close()
        Dim nuovomov As New frmArticoloscarico
        ' TipoOperazioneV_A is set to 1 before frmArticoloscarico is shown, so that form sees it
        ' while it is open.
        TipoOperazioneV_A = 1
        nuovomov.ShowDialog()
        nuovomov.Dispose()
    End Sub
End Class
