' Gathers the event handlers of the article record form that assign codes and barcodes, derive
' sale prices, look up descriptions and manage the attached document. Each lookup opens an ADODB
' Recordset on the shared connection Conn, with SQL built from control text through mylibreria.Rp
' or CdblX, reads it and closes it. The price handlers chain: cost times VAT times a markup gives
' the gross price, which is then divided by VAT for the net price, while editing a net price
' rebuilds the gross one. The code button fills Codice first and then derives the barcode from it.
' Deletion and attaching a document need a saved record, shown by a non-zero id.
Imports System.Drawing.Printing
Imports ADODB
Imports System.IO
Imports MySql.Data.MySqlClient
Partial Public Class FrmArticolo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents here so that Ric3_LostFocus1 can attach to its LostFocus event with a
    ''' Handles clause.
    ''' </summary>
    Protected WithEvents Ric3 As TestoG

    ''' <summary>
    ''' Finds the first free article code by probing "00001", "00002" and so on, one query per
    ''' candidate, stopping at the first code with no matching magazz row. It then builds a barcode
    ''' from that code the same way Button3_Click does.
    ''' </summary>
    Private Sub btn_primodisponibile_Click_1(sender As Object, e As EventArgs)
        Dim barra, valore, parte As String
        Dim rs As New Recordset
        barra = ""


        If Codice.Text = "" Then
            Dim x As Integer = 0
            Do
                x += 1
                valore = mylibreria.giust(x, "0", 5)
                rs.Open("select * from magazz where codice='" & mylibreria.Rp(valore) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If rs.BOF Then
                    Codice.Text = valore
                    rs.Close()
                    Exit Do
                End If
                rs.Close()

            Loop
        End If

        ' Only the digits of the code are kept. For example, "A12B" gives "12", so barra becomes
        ' "212" after the prefix below.
        parte = Codice.Text
        For i = 1 To Len(parte)
            If Mid(parte, i, 1) >= "0" And Mid(parte, i, 1) <= "9" Then
                barra += Mid(parte, i, 1)
            End If
        Next
        barra = "2" & barra

        ' Pads with random digits up to 12 characters, and then CheckBar appends one more. For
        ' code "00042", barra is "200042" (6 chars), gets 6 random digits, and ends at 13
        ' characters.
        For x = Len(barra) + 1 To 12
            barra = barra & Trim(Str(Int(Rnd(1) * 10)))
        Next
        barra = barra & CheckBar(barra)

        ' The barcode is written only if no article already has it; on a collision CodiceBarre is
        ' left unchanged.
        rs.Open("select * from magazz where Codicebarre='" & mylibreria.Rp(barra) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs.BOF Then
            CodiceBarre.Text = barra
        End If
        rs.Close()
        CodiceBarre.Focus()
    End Sub


    Private Sub Costo_TextChanged(sender As Object, e As EventArgs) Handles Costo.TextChanged
        ' Net cost is cost minus transport costs; for example, Costo 100 and spesetrasporto 8 give
        ' 92. It is recomputed only when Costo changes, not when spesetrasporto does.
        costonetto.Text = CdblX(Costo.Text) - CdblX(spesetrasporto.Text)
    End Sub

    Private Sub codiceIva_TextChanged_1(sender As Object, e As EventArgs)
        Dim rs As New Recordset
        descrIva.Text = ""
        ' Clears the description first, so an unknown VAT code leaves it empty.
        rs.Open("select * from tab_iva where codice=" & CdblX(codiceIva.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            descrIva.Text = rs!descrizione
        End If
        rs.Close()
    End Sub

    Private Sub Ric1_LostFocus1(sender As Object, e As EventArgs) Handles Ric1.LostFocus
        Dim iva As Decimal

        ' Without a cost there is nothing to mark up, so the existing prices are left untouched.
        If CdblX(Costo.Text) = 0 Then Exit Sub
        ' The VAT rate comes from codiceivaCarico_func applied to both VAT code fields, turned
        ' into a multiplier. For example, a rate of 22 gives 1.22.
        iva = 1 + (CercaCodiceIva(codiceivaCarico_func(CdblX(codiceIva.Text), CdblX(codiceivaCarico.Text))) / 100)
        ' Gross price is cost times VAT times the markup. For example, Costo 10, VAT 22 and Ric1
        ' 30 give 10 × 1.22 × 1.30 = 15.86 before Arrot rounds to NDecP decimals.
        Prezzo1.Text = Arrot(CdblX(Costo.Text) * iva * (1 + (CdblX(Ric1.Text) / 100)), NDecP, 0)

        ' The net price is taken back from the rounded gross price, so it includes that rounding;
        ' 15.86 / 1.22 gives 13.
        Prezzo1q.Text = Arrot(CdblX(Prezzo1.Text) / iva, NDecP, 0)
    End Sub


    ''' <summary>
    ''' Same computation as Ric1_LostFocus1, writing to Prezzo2 and prezzo2q.
    ''' </summary>
    Private Sub Ric2_LostFocus1(sender As Object, e As EventArgs) Handles Ric2.LostFocus
        Dim iva As Decimal

        If CdblX(Costo.Text) = 0 Then Exit Sub
        iva = 1 + (CercaCodiceIva(codiceivaCarico_func(CdblX(codiceIva.Text), CdblX(codiceivaCarico.Text))) / 100)
        Prezzo2.Text = Arrot(CdblX(Costo.Text) * iva * (1 + (CdblX(Ric2.Text) / 100)), NDecP, 0)
        prezzo2q.Text = Arrot(CdblX(Prezzo2.Text) / iva, NDecP, 0)
    End Sub

    ''' <summary>
    ''' Same computation as Ric1_LostFocus1, writing to Prezzo3 and prezzo3q.
    ''' </summary>
    Private Sub Ric3_LostFocus1(sender As Object, e As EventArgs) Handles Ric3.LostFocus
        Dim iva As Decimal

        If CdblX(Costo.Text) = 0 Then Exit Sub
        iva = 1 + (CercaCodiceIva(codiceivaCarico_func(CdblX(codiceIva.Text), CdblX(codiceivaCarico.Text))) / 100)
        Prezzo3.Text = Arrot(CdblX(Costo.Text) * iva * (1 + (CdblX(Ric3.Text) / 100)), NDecP, 0)
        prezzo3q.Text = Arrot(CdblX(Prezzo3.Text) / iva, NDecP, 0)
    End Sub


    Private Sub btn_elimina_Click(sender As Object, e As EventArgs) Handles btn_elimina.Click

        ' Blocks deletion when the user type is not 1 and the second character of glchiaveutente
        ' is "0".
        If TipoUtente <> 1 And Mid(glchiaveutente, 2, 1) = "0" Then Exit Sub

        If CdblX(id.Text) <> 0 Then
            If MsgBox("Eliminare l'articolo corrente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                ' Rows in the stock, extra-barcode, size and linked-article tables are removed
                ' together with the magazz row, all keyed on the same article id.
                Conn.Execute("delete from magazzini where idarticolo=" & CdblX(id.Text))
                Conn.Execute("delete from articolibarre where idarticolo=" & CdblX(id.Text))
                Conn.Execute("delete from magazz where id=" & CdblX(id.Text))
                Conn.Execute("delete from magazztaglie where idarticolo=" & CdblX(id.Text))
                Conn.Execute("delete from magazzarticolicollegati where idarticolo=" & CdblX(id.Text))
                ' An operation-log row id is obtained from RecordVuotoMysql and then filled with
                ' the timestamp, the user, the operation type and the article description.
                Dim primaryKey As Long = RecordVuotoMysql("accessioperazioni", Conn, "id", 0)
                Conn.Execute("update  accessioperazioni set data=now(),utente='" & nomeutente & " " & Cassan & "',tipooperazione='Eliminazione scheda anagrafica articolo',destinatario='" & mylibreria.Rp(Descrizione.Text) & "' where id=" & primaryKey)

                Me.Close()
            End If
        End If
    End Sub

    Private Sub Btn_stampa_Click(sender As Object, e As EventArgs) Handles Btn_stampa.Click
        StampaSchermo()
    End Sub

    Private Sub CodiceBarre_LostFocus(sender As Object, e As EventArgs) Handles CodiceBarre.LostFocus
        Dim rs As New Recordset
        If CodiceBarre.Text = "" Then Exit Sub
        ' First checks the main barcode column of every other article; the current record is
        ' excluded by id.
        rs.Open("select * from magazz where id<>" & CdblX(id.Text) & " and  CodiceBarre='" & mylibreria.Rp(CodiceBarre.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            MsgBox("Codice articolo già utilizzato" & vbCrLf & rs!descrizione, MsgBoxStyle.Critical)
            CodiceBarre.Focus()
        Else
            rs.Close()
            ' Then checks the extra barcodes in articolibarre. The left join yields a null
            ' description when the owning article no longer exists in magazz.
            rs.Open("select magazz.descrizione,articolibarre.id from articolibarre left join magazz on magazz.id=articolibarre.idarticolo where idarticolo<>" & CdblX(id.Text) & " and  articolibarre.CodiceBarre='" & mylibreria.Rp(CodiceBarre.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then
                If IsDBNull(rs!descrizione) Then
                    ' Such a link row is deleted, but the duplicate warning is still shown for
                    ' this attempt.
                    Conn.Execute("Delete From articolibarre where ID=" & rs!id)
                End If
                MsgBox("Codice articolo già utilizzato" & vbCrLf & rs!descrizione, MsgBoxStyle.Critical)
                CodiceBarre.Focus()
            Else

            End If

        End If
        rs.Close()

    End Sub

    Private Sub codfornitore_KeyDown(sender As Object, e As KeyEventArgs) Handles CodFornitore.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "F")
        End If
    End Sub

    Private Sub idanagrafica_TextChanged(sender As Object, e As EventArgs) Handles CodFornitore.TextChanged
        Dim rs As New Recordset
        ' IdClienteModifica gets the control first; the name label is then rebuilt from the
        ' clienti row. For example, discounts 10 and 5 give "Name (10+5)".
        IdClienteModifica(sender, ragioneCli)
        ragioneCli.Text = ""
        rs.Open("select * from clienti where codice=" & CdblX(sender.text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            ragioneCli.Text = rs!ragione & " (" & rs!sconto1 & "+" & rs!sconto2 & ")"
        End If
        rs.Close()
    End Sub


    Private Sub Scaffale_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Marca_KeyDown(sender As Object, e As KeyEventArgs) Handles Marca.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 opens a picker of the distinct marca values already present in magazz.
            TabellaDistinct(sender, "magazz", "marca", True, "", "")
        End If
    End Sub

    Private Sub Marca_TextChanged(sender As Object, e As EventArgs)

    End Sub


    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs) Handles categoria.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaCategorie(sender)
    End Sub

    Private Sub categoria_TextChanged(sender As Object, e As EventArgs) Handles categoria.TextChanged
        categoria_desc.Text = ""
        Dim rs As New Recordset
        rs.Open("Select * from categoria where codice='" & mylibreria.Rp(categoria.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            categoria_desc.Text = rs!Descrizione
        End If
        rs.Close()
    End Sub


    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        Dim scheda As New FrmAnagrafica
        ' Opens the registry record of the supplier whose code is in CodFornitore as a modal
        ' dialog, and disposes it when it closes.
        scheda.codice.Text = CodFornitore.Text
        scheda.ShowDialog()
        scheda.Dispose()
    End Sub
    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles btn_primodisponibile.Click
        Dim barra, valore, parte As String
        Dim rs As New Recordset
        Dim rsc As New Recordset
        Dim subart2 As New Recordset
        Dim numdoc, num As Object
        barra = ""

        ' An empty code gets the next free numeric code, in ranges: 5-digit codes first, then
        ' 6-digit codes beginning with 1, then 6-digit codes beginning with 2.
        If Codice.Text = "" Then


            ' The unanchored REGEXP matches any code containing a digit. Combined with LENGTH=5
            ' and a descending numeric cast, it returns the highest 5-character code.
            rs.Open("select codice from magazz where codice REGEXP '[0-9]+' and  LENGTH(codice)=5 order by cast(codice as UNSIGNED) desc limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rs.BOF Then
                Codice.Text = "00001"
            Else
                If Val(rs!codice) < 99999 Then
                    ' For example, a highest code of "00123" gives "00124"; at "99999" the search
                    ' moves to the 6-digit range starting at "100001".
                    Codice.Text = mylibreria.giust(Val(rs!codice) + 1, "0", 5)
                Else 'recuperotutti gli articolini a 6  di cui il primo è 1 e ne trovo l'ultimo disponibile

                    rsc.Open("select codice from magazz where codice REGEXP '[0-9]+' and  LENGTH(codice)=6 and codice like '1%' order by cast(codice as UNSIGNED) desc limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                    If rsc.BOF Then
                        Codice.Text = "100001"
                    Else
                        numdoc = rsc!codice
                        If Val(rsc!codice) < 199999 Then
                            Codice.Text = mylibreria.giust(Val(rsc!codice) + 1, "0", 6)

                        Else

                            subart2.Open("select codice from magazz where codice REGEXP '[0-9]+' and  LENGTH(codice)=6 and codice like '2%' order by cast(codice as UNSIGNED) desc limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                            If subart2.BOF Then
                                Codice.Text = "200001"
                            Else
                                num = subart2!codice

                                ' Once "299999" is reached, no branch assigns a code and Codice
                                ' stays empty.
                                If Val(subart2!codice) < 299999 Then
                                    Codice.Text = mylibreria.giust(Val(subart2!codice) + 1, "0", 6)

                                End If

                            End If
                            subart2.Close()

                        End If
                    End If
                    rsc.Close()

                End If

            End If
            rs.Close()
        End If

        ' A two-digit numeric entry is a prefix. For example, "12" finds the highest 5-character
        ' code starting with "12", such as "12045", and proposes "12046".
        If Codice.Text.Length = 2 And IsNumeric(Codice.Text) Then

            rs.Open("select * from magazz where codice like '" & mylibreria.Rp(Codice.Text) & "%' and codice REGEXP '[0-9]+' and  LENGTH(codice)=5 order by cast(codice as UNSIGNED) desc limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rs.BOF Then
                ' With no code under that prefix, the prefix is dropped and "00001" is proposed.
                Codice.Text = "00001"
            Else
                If Val(rs!codice) < 99999 Then
                    Codice.Text = mylibreria.giust(Val(rs!codice) + 1, "0", 5)
                Else 'recuperotutti gli articolini a 6  di cui il primo è 1 e ne trovo l'ultimo disponibile

                    ' When the prefix search reaches 99999, candidates from 100000 upward are
                    ' probed one by one until one is unused.
                    Dim x As Integer = 99999
                    Do
                        x += 1
                        valore = mylibreria.giust(x, "0", 5)
                        rsc.Open("select * from magazz where codice='" & mylibreria.Rp(valore) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                        If rsc.BOF Then
                            Codice.Text = valore
                            rsc.Close()
                            Exit Do
                        End If
                        rsc.Close()
                    Loop

                End If

            End If
            rs.Close()

        End If

        ' From here on the barcode is built from whatever code is now in Codice, as in
        ' btn_primodisponibile_Click_1.
        parte = Codice.Text
        For i = 1 To Len(parte)
            If Mid(parte, i, 1) >= "0" And Mid(parte, i, 1) <= "9" Then
                barra += Mid(parte, i, 1)
            End If
        Next
        barra = "2" & barra
        For x = Len(barra) + 1 To 12
            barra = barra & Trim(Str(Int(Rnd(1) * 10)))
        Next
        barra = barra & CheckBar(barra)
        rs.Open("select * from magazz where Codicebarre='" & mylibreria.Rp(barra) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs.BOF Then
            CodiceBarre.Text = barra
        End If
        rs.Close()
        CodiceBarre.Focus()
    End Sub




    Private Sub Prezzo1q_LostFocus(sender As Object, e As EventArgs) Handles Prezzo1q.LostFocus, prezzo2q.LostFocus, prezzo3q.LostFocus
        Dim iva As Decimal
        iva = 0
        ' Unlike the markup handlers, only codiceIva is used here; codiceivaCarico is ignored.
        iva = 1 + (CercaCodiceIva(CdblX(codiceIva.Text)) / 100)


        ' One handler serves all three net-price boxes. Dropping the last character of the
        ' sender's name gives the gross box to update; for example, "prezzo2q" becomes "PREZZO2"
        ' after ToUpper.
        Dim img As String = DirectCast(sender, TextBox).Name
        img = Strings.Left(img, img.Length - 1)

        ' Gross price is net times VAT; for example, 13 × 1.22 = 15.86 before rounding.
        If (img.ToUpper = "PREZZO1") Then Prezzo1.Text = Arrot(CdblX(DirectCast(sender, TextBox).Text) * iva, NDecP, 0)
        If (img.ToUpper = "PREZZO2") Then Prezzo2.Text = Arrot(CdblX(DirectCast(sender, TextBox).Text) * iva, NDecP, 0)
        If (img.ToUpper = "PREZZO3") Then Prezzo3.Text = Arrot(CdblX(DirectCast(sender, TextBox).Text) * iva, NDecP, 0)

        visualizzaPrezzi(sender, e)
    End Sub

    Private Sub Prezzo1q_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btn_leggifile_Click(sender As Object, e As EventArgs) Handles btn_leggifile.Click

        ' The stored file name embeds the article id, so a record must be saved before a document
        ' can be attached.
        If CdblX(id.Text) = 0 Then
            MsgBox("E' necessario salvare la scheda principale", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If Not Directory.Exists(PercorsoArchivio & "\docum") Then Directory.CreateDirectory(PercorsoArchivio & "\docum")
        ' With no document recorded, the button attaches one. Otherwise it opens the recorded file
        ' with its associated program.
        If documentofile.Text = "" Then
            OpenFileDialog1.ShowDialog()


            Dim path, fname As String


            path = OpenFileDialog1.FileName
            fname = OpenFileDialog1.SafeFileName

            ' A cancelled dialog leaves no existing path, so nothing is copied.
            If Not File.Exists(path) Then Exit Sub
            Dim intesta As String

            ' For example, id 42 and "scheda.pdf" give "AR_00042_scheda.pdf" in the docum folder.
            intesta = "AR_" & giust(Val(id.Text), "0", 5) & "_" & fname
            ' An existing file with the same name is replaced.
            If My.Computer.FileSystem.FileExists(PercorsoArchivio & "\docum\" & intesta) Then
                My.Computer.FileSystem.DeleteFile(PercorsoArchivio & "\docum\" & intesta)
            End If
            My.Computer.FileSystem.CopyFile(path, PercorsoArchivio & "\docum\" & intesta)
            Conn.Execute("update magazz set documentofile='" & mylibreria.Rp(intesta) & "' where id=" & Val(id.Text))
            documentofile.Text = intesta
            Try
                ' Only files ending in JPG, BMP, PNG or GIF are previewed, and any load failure is
                ' ignored, so the attachment stays recorded even without a preview.
                If (Strings.Right(intesta, 3).ToUpper = "JPG" Or Strings.Right(intesta, 3).ToUpper = "BMP" Or Strings.Right(intesta, 3).ToUpper = "PNG" Or Strings.Right(intesta, 3).ToUpper = "GIF") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PercorsoArchivio & "\docum\" & intesta)

                End If

            Catch ex As Exception

            End Try

        Else
            Dim percorso As String = PercorsoArchivio & "\docum\" & documentofile.Text
            If File.Exists(percorso) Then System.Diagnostics.Process.Start(percorso)
        End If
    End Sub

    Private Sub Codice_LostFocus(sender As Object, e As EventArgs) Handles Codice.LostFocus
        Dim rs As New Recordset
        rs.Open("select * from magazz where   codice='" & mylibreria.Rp(Codice.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' The warning appears only when the code belongs to a different record. A match on this
        ' article's own id, or no match at all, is accepted.
        If Not rs.BOF Then
            If rs!id <> CdblX(id.Text) Then

                MsgBox("Codice articolo già utilizzato" & vbCrLf & rs!descrizione, MsgBoxStyle.Critical)
                Codice.Focus()
            Else

            End If
        Else

        End If

    End Sub

    Private Sub Codice_TextChanged(sender As Object, e As EventArgs)

    End Sub
End Class
