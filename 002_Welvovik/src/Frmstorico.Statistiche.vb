Imports System.Security.Cryptography
Imports ADODB

''' <summary>
''' Statistiche dei movimenti scelti dai filtri (CreaWhere) in FrmElenco, come il controllo dei
''' prezzi modificati (scarichi segno -1 al prezzo, carichi segno 1 al costo); i comandi sui
''' movimenti filtrati (griglie di carico e scarico, eliminazioni) e l'invio delle transazioni
''' fidelity a Promoshop.
''' </summary>
Partial Public Class Frmstorico

    ' La query (con i valori dei ?) in FrmElenco: una colonna per campo, decimali nel formato SFormato.
    Private Sub MostraStatistica(titolo As String, sql As String, ParamArray valori() As Object)
        ' Parameters are appended in the order of valori, so the values must match the ?
        ' placeholders from left to right, and a query with no placeholders gets no values.
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each v In valori
            cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adEmpty, ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Dim rs As New ADODB.Recordset
        ' The recordset is opened from the command, so the query runs with the bound values, and
        ' the static cursor lets the loop walk every row.
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim f As New FrmElenco
        ' The title adds only the parts of the period that parse as dates, so a blank or invalid
        ' end field adds just the "dal" part.
        f.Text = titolo & If(IsDate(dalladata.Text), " dal " & dalladata.Text, "") & If(IsDate(alladata.Text), " al " & alladata.Text, "")
        With f.griglia
            .Rows.Clear()
            ' The old grid content is cleared before the rebuild, and every cell is later looked
            ' up by the SQL alias, such as Quantità or Importo, that names its column.
            .ColumnCount = 0
            For Each c As ADODB.Field In rs.Fields
                .Columns.Add(c.Name, c.Name)
            Next
            Do Until rs.EOF
                Dim i As Integer = .Rows.Add()
                For Each c As ADODB.Field In rs.Fields
                    ' The type is checked for each value, not for each column, so a NULL in a
                    ' numeric column falls to the last branch and is not formatted.
                    If TypeOf c.Value Is Decimal OrElse TypeOf c.Value Is Double Then
                        .Rows(i).Cells(c.Name).Value = Format(c.Value, SFormato)
                        .Columns(c.Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf TypeOf c.Value Is Date Then
                        ' The "d" pattern is the current culture's short date, so the time part is
                        ' dropped.
                        .Rows(i).Cells(c.Name).Value = Format(c.Value, "d")
                    Else
                        .Rows(i).Cells(c.Name).Value = NullotoVuoto(c.Value)
                    End If
                Next
                rs.MoveNext()
            Loop
            rs.Close()
        End With
        ' The dialog is modal, so the form is disposed only after the user closes the list.
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub StatisticaVenditeDettagliataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatisticaVenditeDettagliataToolStripMenuItem.Click
        ' CreaWhere supplies the tables and a where clause that further conditions follow with
        ' "and". segno=-1 keeps unloads, and Margine is quantity times (price minus cost), so 3
        ' units sold at 10 with a cost of 6 give 12.
        MostraStatistica("Statistica vendite dettagliata", "select storico.codice as Codice,storico.descrizione as Descrizione,sum(storico.quantita) as `Quantità`,sum(storico.quantita*storico.prezzou) as Importo,sum(storico.quantita*storico.costou) as Costo,sum(storico.quantita*(storico.prezzou-storico.costou)) as Margine from " & CreaWhere() & " and storico.segno=-1 group by storico.codice,storico.descrizione order by Importo desc")
    End Sub

    Private Sub StatisticaVenditePerCategoriaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatisticaVenditePerCategoriaToolStripMenuItem.Click
        ' The category join is spliced in by replacing " where true " in CreaWhere's text. Without
        ' that exact substring nothing is inserted and the query names categoria with no join. The
        ' left join keeps articles whose category has no row, with a NULL description.
        MostraStatistica("Statistica vendite per categoria", "select magazz.categoria as Categoria,categoria.descrizione as Descrizione,sum(storico.quantita) as `Quantità`,sum(storico.quantita*storico.prezzou) as Importo,sum(storico.quantita*storico.costou) as Costo from " & CreaWhere().Replace(" where true ", " left join categoria on categoria.codice=magazz.categoria where true ") & " and storico.segno=-1 group by magazz.categoria,categoria.descrizione order by Importo desc")
    End Sub

    ' Statistica acquisti: i carichi per articolo e fornitore, al costo.
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ' segno=1 keeps loads. Grouping includes the supplier name, so an article bought from two
        ' suppliers gives two rows.
        MostraStatistica("Statistica acquisti", "select storico.codice as Codice,storico.descrizione as Descrizione,clienti.ragione as Fornitore,sum(storico.quantita) as `Quantità`,sum(storico.quantita*storico.costou) as Importo from " & CreaWhere() & " and storico.segno=1 group by storico.codice,storico.descrizione,clienti.ragione order by Importo desc")
    End Sub

    ' Statistica generale: i movimenti filtrati per causale.
    Private Sub StatisticaGeneraleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatisticaGeneraleToolStripMenuItem.Click
        ' There is no segno filter here, so Quantità is signed (loads add and unloads subtract)
        ' while both amount columns stay unsigned.
        MostraStatistica("Statistica generale", "select storico.tipomov as Causale,causalimovimenti.descrizione as Descrizione,count(*) as Movimenti,sum(storico.quantita*storico.segno) as `Quantità`,sum(storico.quantita*storico.prezzou) as `Importo prezzo`,sum(storico.quantita*storico.costou) as `Importo costo` from " & CreaWhere().Replace(" where true ", " left join causalimovimenti on causalimovimenti.id=storico.tipomov where true ") & " group by storico.tipomov,causalimovimenti.descrizione order by storico.tipomov")
    End Sub

    ' Statistica ultimo scarico: la data dell'ultimo scarico per articolo; GG non mov. tiene gli
    ' articoli non scaricati da almeno tanti giorni.
    Private Sub StatisticaUltimoScaricoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatisticaUltimoScaricoToolStripMenuItem.Click
        ' The single ? is bound to the GG non mov. value, and HAVING filters on the computed
        ' Giorni. With 30, an article last unloaded 45 days ago is listed and one unloaded 10 days
        ' ago is not.
        MostraStatistica("Statistica ultimo scarico", "select storico.codice as Codice,storico.descrizione as Descrizione,max(storico.data) as `Ultimo scarico`,datediff(curdate(),max(storico.data)) as Giorni from " & CreaWhere() & " and storico.segno=-1 group by storico.codice,storico.descrizione having Giorni>=? order by Giorni desc", CInt(CdblX(ggnonmov.Text)))
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' Sales are grouped by calendar year and month and sorted chronologically.
        MostraStatistica("Statistica vendite mensile", "select year(storico.data) as Anno,month(storico.data) as Mese,sum(storico.quantita) as `Quantità`,sum(storico.quantita*storico.prezzou) as Importo,sum(storico.quantita*storico.costou) as Costo from " & CreaWhere() & " and storico.segno=-1 group by year(storico.data),month(storico.data) order by Anno,Mese")
    End Sub

    ' Statistica per categoria: carichi e scarichi di ogni categoria.
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Conditional sums split one pass into load and unload columns. Acquisti is valued at cost
        ' and Vendite at selling price.
        MostraStatistica("Statistica per categoria", "select magazz.categoria as Categoria,categoria.descrizione as Descrizione,sum(if(storico.segno=1,storico.quantita,0)) as `Q.carico`,sum(if(storico.segno=-1,storico.quantita,0)) as `Q.scarico`,sum(if(storico.segno=1,storico.quantita*storico.costou,0)) as Acquisti,sum(if(storico.segno=-1,storico.quantita*storico.prezzou,0)) as Vendite from " & CreaWhere().Replace(" where true ", " left join categoria on categoria.codice=magazz.categoria where true ") & " group by magazz.categoria,categoria.descrizione order by magazz.categoria")
    End Sub

    ' Ultimi 30 giorni: il periodo dei filtri va da 30 giorni fa a oggi e l'elenco si riapre.
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' The dates are written in the current culture's short format, the same form that IsDate
        ' and CDate read back from these fields.
        dalladata.Text = Today.AddDays(-30).ToShortDateString
        alladata.Text = Today.ToShortDateString
        RiempiGriglia()
    End Sub

    ' AI per il riordino: la vendita media giornaliera del periodo di ogni articolo, e quanto
    ' manca all'esistenza per coprirne 30 giorni.
    Private Sub AIPerIlRiordinoProdottiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AIPerIlRiordinoProdottiToolStripMenuItem.Click
        ' When no start date is typed, the period starts at the earliest unload matched by the
        ' filter.
        Dim inizio As Object = If(IsDate(dalladata.Text), CDate(dalladata.Text), PrimoCampoPrimoRecord("select min(storico.data) from " & CreaWhere() & " and storico.segno=-1"))
        Dim giorni As Integer = 1
        ' Days are counted inclusively, with a minimum of 1, up to Alla data or today, so the 1st
        ' to the 10th of a month gives 10. If no start is found, giorni stays 1.
        If IsDate(inizio) Then giorni = Math.Max(1, CInt(DateDiff(DateInterval.Day, CDate(inizio), If(IsDate(alladata.Text), CDate(alladata.Text), Today))) + 1)
        ' Both ? placeholders receive giorni. For example, 60 sold over 30 days gives an average
        ' of 2 and a 30-day need of 60, so with stock of 45 Da riordinare is 15. Rows with a need
        ' of zero or less are dropped, and movements with no linked article are excluded.
        MostraStatistica("Riordino prodotti (copertura 30 giorni)", "select magazz.codice as Codice,magazz.descrizione as Descrizione,sum(storico.quantita) as Venduto,sum(storico.quantita)/? as `Media giornaliera`,magazz.esistenza1+magazz.esistenza2+magazz.esistenza3 as Esistenza,sum(storico.quantita)/?*30-(magazz.esistenza1+magazz.esistenza2+magazz.esistenza3) as `Da riordinare` from " & CreaWhere() & " and storico.segno=-1 and magazz.id is not null group by magazz.id,magazz.codice,magazz.descrizione,magazz.esistenza1,magazz.esistenza2,magazz.esistenza3 having `Da riordinare`>0 order by `Da riordinare` desc", giorni, giorni)
    End Sub

    ' In griglia carico/scarico: i movimenti filtrati vanno nella griglia di carico (tipo 2) o
    ' di scarico (tipo 1) di questa cassa; Raggruppa in griglia somma le quantità per articolo.
    Private Sub btn_ingrigliascarico_Click(sender As Object, e As EventArgs) Handles btn_ingrigliascarico.Click, btn_ingrigliacarico.Click
        ' The same handler serves both buttons. A load uses the unit cost as the row price, and an
        ' unload uses the selling price.
        Dim carico As Boolean = sender Is btn_ingrigliacarico
        Dim sql As String = "insert into vendite (cassan,sottocassan,tipooperazione,idarticolo,codice,descrizione,um,`quantità`,prezzo_unitario,aliquota,costo) select ?,?,?,storico.idarticolo,storico.codice,storico.descrizione,storico.um,"
        ' With grouping, quantities are summed per article and price, VAT rate and cost take the
        ' highest value among the rows, so rows priced 5 and 6 become one row at 6.
        sql &= If(chkreggruppa.Checked, "sum(storico.quantita),max(" & If(carico, "storico.costou", "storico.prezzou") & "),max(storico.aliquotaiva),max(storico.costou)", "storico.quantita," & If(carico, "storico.costou", "storico.prezzou") & ",storico.aliquotaiva,storico.costou")
        sql &= " from " & CreaWhere()
        ' The group-by keys are exactly the columns that the select takes unaggregated.
        If chkreggruppa.Checked Then sql &= " group by storico.idarticolo,storico.codice,storico.descrizione,storico.um"
        sql &= " order by storico.descrizione"
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        ' The three values fill the leading ? placeholders in order: register, sub-register and
        ' operation type. A load goes to SottocassaCn with type 2, and an unload goes to
        ' Sottocassan with type 1.
        cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , Cassan))
        cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , If(carico, SottocassaCn, Sottocassan)))
        cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , If(carico, 2, 1)))
        cmd.Execute()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ' Elimina movimenti: i movimenti filtrati, dopo la password dell'amministratore.
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim n = PrimoCampoPrimoRecord("select count(*) from " & CreaWhere())
        ' No is the default button, so pressing Enter cancels.
        If MsgBox("Eliminare " & n & " movimenti?", vbQuestion + vbYesNo + vbDefaultButton2) = vbNo Then Exit Sub
        With New frmlogin1
            .ShowDialog()
            .Dispose()
        End With
        If Not LoginSucceeded Then Exit Sub
        ' In this multi-table delete form, rows are removed only from storico, and the joined
        ' tables in CreaWhere only narrow the selection.
        Conn.Execute("delete storico from " & CreaWhere())
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ' Elimina prezzi: le variazioni di prezzo registrate nel periodo (Controllo prezzi modificati).
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If MsgBox("Eliminare le variazioni di prezzo registrate nel periodo?", vbQuestion + vbYesNo + vbDefaultButton2) = vbNo Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        ' Both bounds are inclusive.
        cmd.CommandText = "delete from magazzprezzimodificati where data>=? and data<=?"
        ' A blank start becomes Date.MinValue and a blank end becomes Date.MaxValue.Date, so with
        ' both fields empty every row in the table is deleted.
        cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , If(IsDate(dalladata.Text), CDate(dalladata.Text), Date.MinValue)))
        cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , If(IsDate(alladata.Text), CDate(alladata.Text), Date.MaxValue.Date)))
        cmd.Execute()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ' Elimina Null: i campi vuoti (NULL) dello storico prendono il valore dei record nuovi
    ' ("" o 0, come RecordVuotoMysql).
    Private Sub EliminaNullToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaNullToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset
        ' "where false" returns no rows, because only the field list and types are needed.
        rs.Open("select * from storico where false", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        For Each x As ADODB.Field In rs.Fields
            ' The updates cover the whole storico table, not just the filtered movements. Text
            ' columns of type adVarWChar get an empty string.
            If x.Type = DataTypeEnum.adVarWChar Then Conn.Execute("update storico set `" & x.Name & "`='' where `" & x.Name & "` is null")
            ' Type codes up to 6 are ADO's small numeric types (adSmallInt, adInteger, adSingle,
            ' adDouble, adCurrency). Together with adNumeric these get 0, while other types such
            ' as adBigInt or adDecimal are left as they are.
            If x.Type <= 6 Or x.Type = DataTypeEnum.adNumeric Then Conn.Execute("update storico set `" & x.Name & "`=0 where `" & x.Name & "` is null")
        Next
        rs.Close()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ' Invia transazioni Promoshop: ogni scontrino filtrato con carta fidelity va al servizio punti
    ' come fa la vendita al banco (assets\promoshop.ini, indirizzo dall'impostazione UrlPromoshop).
    Private Sub InviaTransazioniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InviaTransazioniToolStripMenuItem.Click
        ' The settings file is looked up under assets beside the executable, and without it
        ' nothing is sent.
        If Not IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\promoshop.ini") Then
            MsgBox("File assets\promoshop.ini non trovato", vbExclamation)
            Exit Sub
        End If
        Dim ini() As String = IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\promoshop.ini")
        ' The company code goes into both the request and the signature, and the password goes
        ' only into the signature.
        Dim azienda As String = LeggiFileIni(ini, "az_http")
        Dim password As String = LeggiFileIni(ini, "password_http")
        Dim rs As New ADODB.Recordset
        ' Grouping by card, date, receipt number and register gives one row per receipt, with
        ' importo as the receipt total at price and orario as its latest time.
        rs.Open("select storico.fidelity,storico.data,storico.noperazione,storico.cassanstorico,max(storico.orario) as orario,sum(storico.quantita*storico.prezzou) as importo from " & CreaWhere() & " and storico.fidelity<>'' and storico.segno=-1 group by storico.fidelity,storico.data,storico.noperazione,storico.cassanstorico", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim inviate As Integer = 0
        Dim client As New System.Net.WebClient()
        Do Until rs.EOF
            Dim carta As String = rs!fidelity
            Dim quando As Date = CDate(rs!data).Date
            ' The time is added only when orario parses as a date; otherwise the transaction is
            ' stamped at midnight.
            If IsDate(rs!orario.Value) Then quando = quando.Add(CDate(rs!orario).TimeOfDay)
            Dim hash As String
            Using md5Hash As MD5 = MD5.Create()
                ' The hash input is company code, short transaction date, password and card,
                ' concatenated in that order. The result is sent as the sec parameter.
                hash = GetMd5Hash(md5Hash, azienda & quando.ToShortDateString & password & carta)
            End Using
            ' The timestamp is sent as year-month-day hours:minutes, with the space written as %20
            ' and the seconds fixed at :00.
            Dim url As String = My.Settings.UrlPromoshop & "?ver=3.2&az=" & Uri.EscapeDataString(azienda) & "&card=" & Uri.EscapeDataString(carta) & "&data_ora=" & Format(quando, "yyyy-MM-dd HH:mm").Replace(" ", "%20") & ":00" & "&cassa=" & rs!cassanstorico & "&scontrino=" & rs!noperazione & "&importo=" & CdblX(rs!importo) & "&sec=" & hash
            Try
                ' A receipt counts as sent only when the reply contains "OK". Any exception is
                ' caught, so that receipt is skipped without being counted and the loop continues.
                If client.DownloadString(url).Contains("OK") Then inviate += 1
            Catch ex As Exception
            End Try
            rs.MoveNext()
        Loop
        ' The total counts every grouped receipt, so the message reports how many were sent out of
        ' all candidates.
        Dim totale As Integer = rs.RecordCount
        rs.Close()
        MsgBox("Transazioni inviate: " & inviate & " di " & totale, vbInformation)
    End Sub

End Class
