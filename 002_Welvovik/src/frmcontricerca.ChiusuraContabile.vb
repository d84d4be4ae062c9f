' Closes one accounting year into the next and handles the cost-centre lookup controls on the
' search form. After a login and two confirmations, the closing handler removes any earlier run's
' entries so it can be repeated. For each nonzero balance of a 'P' section account in the previous
' year, it writes a 31 December entry that zeroes the account and a 1 January entry that carries
' the balance forward. Both entries are created under temporary causale values and relabelled once
' the loop ends.
Imports System.Math

Partial Public Class frmcontricerca
    Inherits System.Windows.Forms.Form

    Private Sub ChiusuraContabileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChiusuraContabileToolStripMenuItem.Click
        '-------------------effettuo la chiusure di bilancio (annullo i sottoconti economici)


        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset

        ' The handler goes on only if the shared LoginSucceeded flag is true after the modal login
        ' form closes.
        Dim f As New frmlogin1
        f.ShowDialog()
        f.Dispose()
        If LoginSucceeded = False Then
            Exit Sub

        End If


        ' MyAnnoContabile is the year being opened, so the closed year is always MyAnnoContabile -
        ' 1.
        If MsgBox("Procedere con la chiusura contabile dell'anno " & MyAnnoContabile - 1 & "?", vbOKCancel) = vbCancel Then
            Exit Sub
        End If
        If MsgBox("Attenzione, la chiusura potrà essere ripetuta più volte, a condizione che non vengano eliminate le registrazione dell'anno precedente. Continuare?", vbOKCancel) = vbCancel Then
            Exit Sub

        End If


        Dim annoFinoA As String = MyAnnoContabile
        ' Causale 2 marks the opening (carried-forward) entries, and causale 3 marks the closing
        ' entries.
        Dim idcausaleProvvisoria As Integer = 2
        Dim idcausaleDefinitiva As Integer = 3

        ' Used only as an existence test: a recordset with no rows opens with BOF true, and the
        ' handler then stops.
        rs.Open("select * from contregistrazioni where  year(dataregistrazione)=" & MyAnnoContabile - 1, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If rs.BOF Then
            MsgBox("Attenzione, non ci sono registrazioni nell'anno contabile " & MyAnnoContabile - 1 & ". Probabile chiusura contabile già effettuata. impossibuile continuare", MsgBoxStyle.Critical)
            rs.Close()
            Exit Sub

        Else
            rs.Close()

        End If

        Me.Cursor = Cursors.WaitCursor
        'PRIMA FACCIO UNA PULIZIA PER LE REGISTRAZIONI SENZA SOTTOCONTO

        rs.Open("select * from contregistrazionidett WHERE sottoconto<>0 ", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' A detail row keeps a nonzero sottoconto only if its chart account (contpiano) has a
        ' non-empty Sottoconto field; otherwise it is reset to 0. The grouping below then
        ' collapses such rows onto sottoconto 0.
        While Not rs.EOF
            rs1.Open("select * from contpiano where codice='" & Replace(rs.Fields("Codice").Value & "", "'", "''") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs1.Fields("Sottoconto").Value = "" Then
                rs.Fields("Sottoconto").Value = 0
                rs.Update()
            End If
            rs1.Close()
            rs.MoveNext()
        End While
        rs.Close()

        ' Removes the opening entries of the current year and the closing entries of the previous
        ' year left by a previous run. Without this step, the balance query would net the earlier
        ' closing entries and a rerun would add duplicate openings.
        Conn.Execute("delete  from contregistrazioni where idcausale=" & idcausaleProvvisoria & " and year(dataregistrazione)=" & MyAnnoContabile)
        Conn.Execute("delete  from contregistrazioni where idcausale=" & idcausaleDefinitiva & " and year(dataregistrazione)=" & MyAnnoContabile - 1)


        ' Returns one row per account code and sottoconto, where t is the total debit minus credit
        ' for the previous year. Only section 'P' accounts are included, and zero totals are left
        ' out.
        Dim where = "SELECT Sum(contRegistrazionidett.importodare-contRegistrazionidett.importoavere) AS t, contRegistrazionidett.codice, contRegistrazionidett.sottoconto"
        where += " From (contRegistrazionidett inner join contpiano on contpiano.codice=contRegistrazionidett.codice) "
        where += " left join contRegistrazioni on contRegistrazioni.id=contRegistrazionidett.idregistrazione "
        where += " where true"
        where += " and  year(dataregistrazione)=" & MyAnnoContabile - 1
        where += " GROUP BY  contpiano.sezionebilancio,year(contRegistrazioni.dataregistrazione),contRegistrazionidett.codice, contRegistrazionidett.sottoconto"
        where += " HAVING Sum(contRegistrazionidett.importodare-contRegistrazionidett.importoavere)<>0"
        where += " and  contpiano.sezionebilancio='P' "

        rs.Open(where, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        While Not rs.EOF

            ' RecordVuotoMysql supplies the id of a row that the following update then fills, and
            ' the same pattern is used for every header and detail row below.
            Dim idrec As Long = RecordVuotoMysql("contRegistrazioni", Conn, "id", 0)

            ' The opening header is dated 1 January of the new year. Its temporary causale 11111
            ' is changed to the opening causale after the loop.
            where = " DataRegistrazione=str_to_date('01/01/" & MyAnnoContabile & "', '%d/%m/%Y'),"
            where += " DataDocumento=null,"
            where += " NumeroDocumento='',"
            where += " IdCausale=11111,"
            where += " Descrizione='Ripresa saldi automatico',"
            where += " Note='Ripresa saldi automatico',"
            where += " dati_documento='',"
            where += " registro='',"
            where += " numregistro=0,"
            where += " nomeutente=''"

            where = "update contregistrazioni set " & where & " where id=" & idrec
            Conn.Execute(where)


            Dim idrec2 As Long = RecordVuotoMysql("contRegistrazionidett", Conn, "id", 0)
            where = ""

            where += " idregistrazione=" & idrec & ","
            where += " Codice='0602001',"
            where += " Noter='',"
            where += " Sottoconto=0,"
            where += " TipoSottoconto='',"
            where += " Noter='',"

            ' The fixed counter-account 0602001 takes the side opposite the balance. For t = 150
            ' it gets credit 150, and for t = -80 it gets debit 80.
            If rs.Fields("t").Value >= 0 Then
                where += " ImportoDare=0,"
                where += " ImportoAvere=" & RValuta(rs.Fields("t").Value) & ","
            Else
                where += " ImportoDare=" & RValuta(Abs(rs.Fields("t").Value)) & ","
                where += " ImportoAvere=0,"

            End If
            ' Removes the trailing comma that the last assignment leaves before the update is
            ' built.
            where = where.Substring(0, where.Length - 1)
            where = "update contregistrazionidett set " & where & " where id=" & idrec2
            Conn.Execute(where)



            idrec2 = RecordVuotoMysql("contRegistrazionidett", Conn, "id", 0)
            where = ""

            where += " idregistrazione=" & idrec & ","
            where += " Codice='" & Replace(rs.Fields("Codice").Value & "", "'", "''") & "',"
            where += " Noter='',"
            where += " Sottoconto=" & rs.Fields("Sottoconto").Value & ","
            where += " TipoSottoconto='',"
            where += " Noter='',"
            ' The account itself reopens on the same side as its balance. For t = 150 it gets
            ' debit 150, which restores its +150 in the new year.
            If rs.Fields("t").Value >= 0 Then
                where += " ImportoDare=" & RValuta(rs.Fields("t").Value) & ","
                where += " ImportoAvere=" & 0 & ","

            Else
                where += " ImportoDare=" & 0 & ","
                where += " ImportoAvere=" & RValuta(Abs(rs.Fields("t").Value)) & ","

            End If
            where = where.Substring(0, where.Length - 1)
            where = "update contregistrazionidett set " & where & " where id=" & idrec2
            Conn.Execute(where)

            idrec = RecordVuotoMysql("contRegistrazioni", Conn, "id", 0)

            ' The closing header is dated 31 December of the closed year, under the temporary
            ' causale 11112.
            where = " DataRegistrazione=str_to_date('31/12/" & MyAnnoContabile - 1 & "', '%d/%m/%Y'),"
            where += " DataDocumento=null,"
            where += " NumeroDocumento='',"
            where += " IdCausale=11112,"
            where += " Descrizione='Chiusura automatica',"
            where += " Note='Chiusura automatica',"
            where += " dati_documento='',"
            where += " registro='',"
            where += " numregistro=0,"
            where += " nomeutente=''"

            where = "update contregistrazioni set " & where & " where id=" & idrec
            Conn.Execute(where)


            idrec2 = RecordVuotoMysql("contRegistrazionidett", Conn, "id", 0)
            where = ""

            where += " idregistrazione=" & idrec & ","
            where += " Codice='0602002',"
            where += " Noter='',"
            where += " Sottoconto=0,"
            where += " TipoSottoconto='',"
            where += " Noter='',"

            ' Counter-account 0602002 takes the balance's own side. For t = 150 it gets debit 150.
            If rs.Fields("t").Value >= 0 Then
                where += " ImportoDare=" & RValuta(rs.Fields("t").Value) & ","
                where += " ImportoAvere=" & 0 & ","

            Else
                where += " ImportoDare=" & 0 & ","
                where += " ImportoAvere=" & RValuta(Abs(rs.Fields("t").Value)) & ","
            End If


            where = where.Substring(0, where.Length - 1)
            where = "update contregistrazionidett set " & where & " where id=" & idrec2
            Conn.Execute(where)

            idrec2 = RecordVuotoMysql("contRegistrazionidett", Conn, "id", 0)
            where = ""

            where += " idregistrazione=" & idrec & ","
            where += " Codice='" & Replace(rs.Fields("Codice").Value & "", "'", "''") & "',"
            where += " Noter='',"
            where += " Sottoconto=" & rs.Fields("Sottoconto").Value & ","
            where += " TipoSottoconto='',"
            where += " Noter='',"
            ' The account is posted on the opposite side. For t = 150 it gets credit 150, which
            ' brings its closed-year total to 0.
            If rs.Fields("t").Value >= 0 Then
                where += " ImportoDare=" & 0 & ","
                where += " ImportoAvere=" & RValuta(rs.Fields("t").Value) & ","

            Else
                where += " ImportoDare=" & RValuta(Abs(rs.Fields("t").Value)) & ","
                where += " ImportoAvere=" & 0 & ","

            End If
            where = where.Substring(0, where.Length - 1)
            where = "update contregistrazionidett set " & where & " where id=" & idrec2
            Conn.Execute(where)


            rs.MoveNext()
        End While
        rs.Close()
        ' Relabels every row still carrying a temporary causale. After this, the next run's
        ' cleanup deletes them by causale and year.
        Conn.Execute("update contregistrazioni set idcausale=" & idcausaleProvvisoria & " where idcausale=11111")
        Conn.Execute("update contregistrazioni set idcausale=" & idcausaleDefinitiva & " where idcausale=11112")

        Me.Cursor = Cursors.Default
        MsgBox("Operazione di chiusura eseguita", vbInformation)

    End Sub

    ''' <summary>
    ''' Opens the cost-centre form modally and releases it when it closes.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Dim f As New frmContCentro
        f.ShowDialog()
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Runs on every text change. Both fields are cleared first, so a code with no exact match
    ''' leaves them empty. When a match is found, the first one fills the description and id.
    ''' </summary>
    Private Sub CentroCodice_TextChanged(sender As Object, e As EventArgs) Handles CentroCodice.TextChanged
        Using d As New Welvovik0.DBWelvovik
            CentroDescrizione.Text = ""
            IdCentro.Text = ""

            Dim a As Welvovik0.ContCentro = (From x As Welvovik0.ContCentro In d.ContCentros
                                               Where x.Codice = CentroCodice.Text
                                           ).FirstOrDefault()

            If Not IsNothing(a) Then
                CentroDescrizione.Text = a.Descrizione
                IdCentro.Text = a.ID
            End If


        End Using

    End Sub

    Private Sub CentroCodice_KeyDown(sender As Object, e As KeyEventArgs) Handles CentroCodice.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 opens the lookup on the ContCentri table, starting from the text already typed.
            TabellaIdDescrizione(sender, "ContCentri", sender.text, "codice")
        End If


    End Sub

End Class
