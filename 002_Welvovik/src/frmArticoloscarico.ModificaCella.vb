Imports ADODB
Imports Elreren
Imports Welvovik.Welvovik0
Imports MySql.Data.MySqlClient
Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves one edited grid cell back to vendite, and to the linked document line and history when
    ''' the form edits a document. One UPDATE is built from the cell's column name and value. The
    ''' entity is then re-read, so the grid shows the prices the database holds. If the row has no
    ''' vendite record yet, one is created first. Its id is written back into the grid, so later
    ''' edits update the same record.
    ''' </summary>
    Private Sub griglia_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellEndEdit
        Using db As New DBWelvovik
            Dim ii As Long, i As Long
            Dim ss As String, NuovoRecord As Boolean
            Dim rs As Recordset = New Recordset, rc As Recordset = New Recordset

            ' Rows are resized to their content, since an edited discount or description can need
            ' more height.
            griglia.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            ii = 0
            i = 0
            ss = ""
            NuovoRecord = False

            NuovoRecord = False
            ' Column 0 holds the vendite idpos that the edited row belongs to.
            ii = CdblX(griglia.CurrentRow.Cells(0).Value)
            rs.Open("select * from vendite where idpos=" & ii, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' BOF on this static cursor means no record has that idpos. RecordVuotoMysql then
            ' supplies the id that is updated. It is kept in i for the write-back at the end.
            If rs.BOF Then
                ii = RecordVuotoMysql("vendite", Conn, "idpos", 0)
                i = ii
                NuovoRecord = True
            End If
            rs.Close()

            ' The record is reopened at the final id. Its field types choose how the value is
            ' quoted below, and its ALIQUOTA is read for the price conversion. It must stay open
            ' until the UPDATE text is complete.
            rs.Open("select * from vendite where idpos=" & ii, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ss = "update vendite set "
            ' Only a newly created record gets the default VAT code. Existing lines keep their
            ' own.
            If NuovoRecord Then ss = ss & "aliquota=" & ParametriObj.CodiceIvaDefault.ToString & ","
            ' Every update also restamps till, sub-till and operation type, so the record stays in
            ' the current till's list.
            ss = ss & "cassan = " & Cassan & ","
            ss = ss & "sottocassan = " & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & ","
            ss = ss & "tipooperazione = " & TipoOperazioneV_A & ","

            Try
                ' An emptied cell resets the field by its database type. Text and date fields get
                ' '', and numbers get 0. An emptied discount string zeroes all four discounts.
                If IsNothing(griglia.CurrentCell.Value) Then
                    Select Case griglia.Columns(e.ColumnIndex).Name
                        Case "ScontoStringa"
                            ss += "sconto1=0, sconto2=0, sconto3=0, sconto4=0,"
                        Case Else
                            ' The grid column name must equal a vendite field name. Otherwise
                            ' Fields.Item throws and the handler at the Catch runs.
                            Select Case rs.Fields.Item(griglia.Columns(e.ColumnIndex).Name).Type
                                Case DataTypeEnum.adVarWChar
                                    ss = ss & griglia.Columns(e.ColumnIndex).Name & " = '',"
                                Case DataTypeEnum.adInteger
                                    ss = ss & griglia.Columns(e.ColumnIndex).Name & " = 0,"
                                Case DataTypeEnum.adDate, DataTypeEnum.adDBTimeStamp
                                    ss = ss & griglia.Columns(e.ColumnIndex).Name & " = '',"
                                Case Else
                                    ss = ss & griglia.Columns(e.ColumnIndex).Name & " = 0,"
                            End Select
                    End Select
                Else
                    Select Case griglia.Columns(e.ColumnIndex).Name
                        Case "ScontoStringa"
                            ss += "sconto1=0, sconto2=0, sconto3=0, sconto4=0,"
                            ' The discount string is split on "+". "10+5" gives sconto1=10 and
                            ' sconto2=5, while sconto3 and sconto4 keep the zeros set just before.
                            ' Parts after the fourth are ignored. The later assignments in the
                            ' same SET list override those zeros.
                            Dim q As String() = griglia.CurrentCell.Value.ToString().Split(New Char() {"+"c})
                            If q.Length > 0 Then
                                ss = ss & "sconto1= " & RValuta(CdblX(q(0))) & ","
                            End If
                            If q.Length > 1 Then
                                ss = ss & "sconto2= " & RValuta(CdblX(q(1))) & ","
                            End If
                            If q.Length > 2 Then
                                ss = ss & "sconto3= " & RValuta(CdblX(q(2))) & ","
                            End If
                            If q.Length > 3 Then
                                ss = ss & "sconto4= " & RValuta(CdblX(q(3))) & ","
                            End If
                        Case "datascadenza"
                            ss = ss & "datascadenza= " & str_to_date(CStr(griglia.CurrentCell.Value)) & ","
                        Case "aliquota"
                            ' The VAT code is handled by name, ahead of the type switch, so it is
                            ' always written as a number.
                            ss = ss & "aliquota= " & RValuta(CdblX(griglia.CurrentCell.Value)) & ","
                        Case Else
                            Select Case rs.Fields.Item(griglia.Columns(e.ColumnIndex).Name).Type
                                Case DataTypeEnum.adVarWChar
                                    ' Text and date values are quoted after passing through Rp.
                                    ' Numeric types go through CdblX and RValuta, unquoted.
                                    ss = ss & griglia.Columns(e.ColumnIndex).Name & " = '" & Rp(griglia.CurrentCell.Value) & "',"
                                Case DataTypeEnum.adInteger, DataTypeEnum.adNumeric
                                    ss = ss & griglia.Columns(e.ColumnIndex).Name & " = " & RValuta(CdblX(griglia.CurrentCell.Value)) & ","
                                Case DataTypeEnum.adDate, DataTypeEnum.adDBTimeStamp
                                    ss = ss & griglia.Columns(e.ColumnIndex).Name & " = '" & Rp(griglia.CurrentCell.Value) & "',"
                                Case Else
                                    ss = ss & griglia.Columns(e.ColumnIndex).Name & " = " & RValuta(CdblX(griglia.CurrentCell.Value)) & ","
                            End Select
                    End Select
                End If
            Catch ex As Exception
                ' After an error the message is shown and a text cell is blanked. The UPDATE still
                ' runs with whatever was built, so the till fields are written anyway.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation) : If TypeOf griglia.CurrentCell.Value Is String Then griglia.CurrentCell.Value = ""
            End Try

            ' In purchase mode with mnuivati checked, the grid shows VAT-included prices. The net
            ' price is derived and stored on every edit, not only price edits. Example: 12.20 with
            ' a 22% rate gives 12.20 / 1.22 = 10.00.
            If TipoOperazioneV_A = 1 Then
            Else
                If mnuivati.Checked Then
                    ss = ss & "prezzo_unitario =" & RValuta(CDec(CdblX(griglia.Rows(griglia.CurrentCell.RowIndex).Cells("prezzo_unitario").Value) / (1 + (CercaCodiceIva(CInt(rs.Fields("ALIQUOTA").Value)) / 100)))) & ","
                End If
            End If

            rs.Close()
            ' The till fields always leave a trailing comma, so dropping the last character is
            ' always valid here.
            ss = ss.Substring(0, ss.Length - 1)

            ss = ss & " where idpos=" & ii
            Conn.Execute(ss)

            Dim rigaGriglia As DataGridViewRow = griglia.CurrentRow
            Dim record As VenditaGrigliaViewModel = rigaGriglia.DataBoundItem
            ' The record is read back through the entity context after the raw UPDATE. Totals then
            ' come from the stored row rather than from the grid.
            Dim venditaDb As Welvovik.Welvovik0.Vendita = db.Venditas.FirstOrDefault(Function(x) x.IdPos = ii)

            Dim vv As Single = venditaDb.Quantità
            If venditaDb.Quantità2 <> 0 Then
                vv = venditaDb.Quantità2
            End If

            ' In sale mode an existing line takes price and total from the database. A line
            ' created by this edit keeps what the grid shows.
            If TipoOperazioneV_A = 1 Then
                'vendita
                'SE RIGA NUOVA..INSERITA IN VELOCITA', SALVARE SU DB E POI CI SONO NUOVI VALORI
                If NuovoRecord = False Then
                    record.Prezzo_Unitario = venditaDb.Prezzo_Unitario
                    record.PrezzoTotale = venditaDb.PrezzoTotale
                End If

                If ParametriObj.GestionePrezziInPerdita Then
                    If toolusacoloriingriglia.Checked = True Then
                        ' A price is flagged orange when it is below cost plus the minimum margin.
                        ' Cost is VAT-included unless TrattamentoIvaADebito is set. Example: cost
                        ' 10.00 and GuadagnoMinimo 20 give a threshold of 12.00. A price of 11.50
                        ' turns orange, and 12.00 stays white.
                        If Not IsNothing(record.Magazz) AndAlso CSng(If(Not ParametriObj.TrattamentoIvaADebito, record.Magazz.CostoIvato, record.Magazz.Costo)) * (1 + ParametriObj.GuadagnoMinimo / 100) > CSng(record.Prezzo_Unitario) Then
                            rigaGriglia.Cells("prezzo_unitario").Style.BackColor = Color.Orange
                        Else
                            rigaGriglia.Cells("prezzo_unitario").Style.BackColor = Color.White
                        End If
                    End If
                End If
            Else
                If record IsNot Nothing Then

                    ' In purchase mode the view model shows either VAT-included or net values,
                    ' matching the mnuivati setting used when saving.
                    If mnuivati.Checked Then
                        record.Prezzo_Unitario = venditaDb.PrezzoUnitarioMettiIva
                        record.PrezzoTotale = venditaDb.PrezzoTotaleMettiIva
                    Else
                        record.Prezzo_Unitario = venditaDb.Prezzo_Unitario
                        record.PrezzoTotale = venditaDb.PrezzoTotale
                    End If
                End If
            End If

            ' ll keeps the vendite id because ii is reused below for the document line id.
            Dim ll As Long = ii

            'vediamo se da aggiornare anche articolo del documento, non serve x vendita
            If Me.FlagDaModificaArticoliDocumento Then
                ' The linked document line id comes from the grid's iddocumentofatturearticoli
                ' column.
                ii = CdblX(griglia.CurrentRow.Cells("iddocumentofatturearticoli").Value)
                rs.Open("select * from fatturearticoli where idpos=" & ii, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Dim s1 As String = ""
                s1 = s1 & "Update fatturearticoli set "
                ' With no matching document line, a new one is created and tied to the current
                ' document through numrecdati.
                If rs.BOF Then
                    ii = RecordVuotoMysql("fatturearticoli", Conn, "idpos", ii)
                    s1 = s1 & "numrecdati =" & iddocumentofatturedati & ","
                End If
                ' A null cell becomes "" so the ToString calls below cannot fail.
                If IsNothing(griglia.CurrentCell.Value) Then griglia.CurrentCell.Value = ""
                Try
                    Dim sss As String = griglia.Columns(e.ColumnIndex).Name
                    ' The discount string column has no field of that name in fatturearticoli.
                    ' Sconto1 is used to look up the type and select the discount branch.
                    If sss = "ScontoStringa" Then sss = "Sconto1"
                    If rs.Fields.Item(sss).Type = DataTypeEnum.adDBTimeStamp Then
                        ' Dots become commas before IsDate, so "01.02.2024"-style input is parsed.
                        ' A value that is not a date stores Null.
                        If IsDate(griglia.CurrentCell.Value.ToString.Replace(".", ",")) Then
                            s1 = s1 & sss & " ='" & Rp(griglia.CurrentCell.Value.ToString.Replace(".", ",")) & "',"
                        Else
                            s1 = s1 & sss & " = Null,"
                        End If
                    Else
                        If rs.Fields.Item(sss).Type = DataTypeEnum.adSmallInt Or rs.Fields.Item(sss).Type = DataTypeEnum.adSingle Then
                            s1 = s1 & sss & " =" & RValuta(CdblX(griglia.CurrentCell.Value)) & ","
                        Else
                            If sss = "prezzo_unitario" Then
                                s1 = s1 & "prezzo_unitario = " & RValuta(CdblX(griglia.CurrentCell.Value)) & ","
                            Else
                                If sss = "Sconto1" Then
                                    s1 = s1 & "sconto1=0, sconto2=0, sconto3=0, sconto4=0,"
                                    ' Unlike the vendite branch, sconto1 is always written from
                                    ' the first part, even for a single value such as "10".
                                    Dim q As String() = griglia.CurrentCell.Value.ToString().Split(New Char() {"+"c})
                                    s1 = s1 & "sconto1 = " & RValuta(CdblX(q(0))) & ","
                                    If q.Length > 1 Then
                                        s1 = s1 & "sconto2  = " & RValuta(CdblX(q(1))) & ","
                                    End If
                                    If q.Length > 2 Then
                                        s1 = s1 & "sconto3 =" & RValuta(CdblX(q(2))) & ","
                                    End If
                                    If q.Length > 3 Then
                                        s1 = s1 & "sconto4 =" & RValuta(CdblX(q(3))) & ","
                                    End If
                                Else
                                    If griglia.Columns(e.ColumnIndex).Name = "aliquota" Then
                                        s1 = s1 & "aliquota =" & RValuta(CdblX(griglia.CurrentCell.Value)) & ","
                                    Else
                                        Dim tipoCampo As DataTypeEnum = rs.Fields.Item(sss).Type
                                        If tipoCampo = DataTypeEnum.adVarWChar Or tipoCampo = DataTypeEnum.adVarChar Or tipoCampo = DataTypeEnum.adLongVarWChar Or tipoCampo = DataTypeEnum.adLongVarChar Then
                                            s1 = s1 & griglia.Columns(e.ColumnIndex).Name & " = '" & Rp(griglia.CurrentCell.Value.ToString()) & "',"
                                        Else
                                            ' Non-text fields are quoted with commas turned into
                                            ' dots. Example: "3,5" is stored as '3.5'.
                                            s1 = s1 & griglia.Columns(e.ColumnIndex).Name & " = '" & Rp(griglia.CurrentCell.Value.ToString().ToString().Replace(",", ".")) & "',"
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation) : If TypeOf griglia.CurrentCell.Value Is String Then griglia.CurrentCell.Value = ""
                End Try
                'comando update articoli
                If s1.EndsWith(",") Then
                    s1 = s1.Substring(0, s1.Length - 1)
                    s1 = s1 & " where idpos=" & ii
                    Conn.Execute(s1)
                End If

                rs.Close()
                'agg numrecx
                Conn.Execute("update vendite set iddocumentofatturearticoli=" & ii & " where idpos=" & ll)
                'scarico magazzino
                If FlagScaricoMagazzinoAvvennuto Then
                    ' History rows for this document line exist only after stock has been
                    ' unloaded, so with none found nothing here changes.
                    rs.Open("select * from storico where IdNumberFattura=" & iddocumentofatturedati & " and idfatturearticoli=" & ii, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    If Not rs.BOF Then
                        'storico
                        Select Case griglia.Columns(e.ColumnIndex).Name
                            Case "prezzo_unitario", "ScontoStringa"
                                Dim sy As String = ""
                                ' The net unit price applies each discount in turn, not as a sum.
                                ' Example: 100 with "10+5" gives 100 × 0.90 × 0.95 = 85.50, not
                                ' 85.00.
                                Dim inttot As Decimal = CdblX(griglia.CurrentRow.Cells("prezzo_unitario").Value)
                                Dim sconto(0) As String
                                If Not IsNothing(griglia.CurrentRow.Cells("ScontoStringa").Value) Then sconto = griglia.CurrentRow.Cells("ScontoStringa").Value.ToString().Split(New Char() {"+"c})
                                If sconto.Length > 0 Then
                                    sy = sy & ",scontov1 = " & RValuta(CdblX(sconto(0)))
                                    inttot = inttot * (1 - CdblX(sconto(0)) / 100)
                                End If
                                If sconto.Length > 1 Then
                                    sy = sy & ",scontov2  = " & RValuta(CdblX(sconto(1)))
                                    inttot = inttot * (1 - CdblX(sconto(1)) / 100)
                                End If
                                If sconto.Length > 2 Then
                                    sy = sy & ",scontov3 =" & RValuta(CdblX(sconto(2)))
                                    inttot = inttot * (1 - CdblX(sconto(2)) / 100)
                                End If
                                If sconto.Length > 3 Then
                                    sy = sy & ",scontov4 =" & RValuta(CdblX(sconto(3)))
                                    inttot = inttot * (1 - CdblX(sconto(3)) / 100)
                                End If
                                sy = sy & ",prezzou = " & RValuta(inttot)
                                Conn.Execute("update storico set " & sy.Substring(1) & " where IdNumberFattura=" & iddocumentofatturedati & " and idfatturearticoli=" & ii)
                            Case "Quantità"
                                If FlagScaricoMagazzinoAvvennuto Then
                                    'quantità tolta da magazzino
                                    If rs.Fields("Magazzino").Value <> 0 Then
                                        ' Stock is corrected in two steps. The old history
                                        ' quantity is reversed, then the new one is applied, both
                                        ' times Segno. The field name is built from the history's
                                        ' warehouse number, e.g. Magazzino 2 gives esistenza2.
                                        ' Example: old 3 and new 5 change stock by (5 − 3) ×
                                        ' Segno.
                                        Conn.Execute("update magazz set esistenza" & rs.Fields("Magazzino").Value & "=esistenza" & rs.Fields("Magazzino").Value & " + (" & RValuta(rs.Fields("quantita").Value * rs.Fields("Segno").Value * -1) & ") where id=" & rs.Fields("idarticolo").Value)
                                        'quantità aggiunta a magazzino
                                        Conn.Execute("update magazz set esistenza" & rs.Fields("Magazzino").Value & "=esistenza" & rs.Fields("Magazzino").Value & " + " & RValuta(CdblX(griglia.CurrentCell.Value) * rs.Fields("Segno").Value) & " where id=" & rs.Fields("idarticolo").Value)

                                        'taglia
                                        Conn.Execute("update magazztaglie set quantita =quantita + (" & RValuta(rs.Fields("quantita").Value * rs.Fields("Segno").Value * -1) & ") where idarticolo=" & rs.Fields("idarticolo").Value & " and taglia='" & Rp(NulloToVuotoW(rs.Fields("taglia").Value.ToString())) & "'")
                                        ' The size table for the line's size gets the same
                                        ' reverse-then-apply change as the article stock.
                                        Conn.Execute("update magazztaglie set quantita =quantita + " & RValuta(CdblX(griglia.CurrentCell.Value) * rs.Fields("Segno").Value) & " where idarticolo=" & rs.Fields("idarticolo").Value & " and taglia='" & Rp(NulloToVuotoW(rs.Fields("taglia").Value.ToString())) & "'")
                                        agente_desc.Text = "Quantità modificata in anag."
                                    End If
                                    ' The history quantity is updated even when no warehouse is
                                    ' recorded and no stock was moved.
                                    Conn.Execute("update storico set quantita=" & RValuta(CdblX(griglia.CurrentCell.Value)) & " where IdNumberFattura=" & iddocumentofatturedati & " and idfatturearticoli=" & ii)
                                End If

                            Case "aliquota"
                                Conn.Execute("update storico set aliquotaiva=" & RValuta(CdblX(griglia.CurrentCell.Value)) & " where IdNumberFattura=" & iddocumentofatturedati & " and idfatturearticoli=" & ii)
                            Case Else
                                Try
                                    ' Any other edited column is copied to history as a number.
                                    ' Columns that history lacks fail silently.
                                    Conn.Execute("update storico set " & griglia.Columns(e.ColumnIndex).Name & "=" & RValuta(CdblX(griglia.CurrentCell.Value)) & " where IdNumberFattura=" & iddocumentofatturedati & " and idfatturearticoli=" & ii)
                                Catch ex As Exception

                                End Try
                        End Select
                    End If
                    rs.Close()
                End If
            End If

            If NuovoRecord Then
                ' The new record's id goes into column 0, so the next edit on this row updates it
                ' instead of creating another. The VAT code and document link are refreshed from
                ' the stored record.
                rs.Open("select * from vendite where idpos=" & i, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                griglia.CurrentRow.Cells(0).Value = i
                griglia.CurrentRow.Cells("aliquota").Value = rs.Fields("aliquota").Value
                If EsisteColonnaGriglia(griglia, "iddocumentofatturearticoli") Then griglia.CurrentRow.Cells("iddocumentofatturearticoli").Value = rs.Fields("iddocumentofatturearticoli").Value
                rs.Close()
                NuovoRecord = False
            End If

            ' Sale totals are recalculated after every edit, including edits that raised an error
            ' above.
            CalcolaVendite()
        End Using
    End Sub

End Class
