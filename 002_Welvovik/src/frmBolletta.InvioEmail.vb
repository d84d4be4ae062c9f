' Emails the current document to the customer: looks up the customer by the code in idcliente,
' rejects a missing record, an address lacking "@" or "." and empty mail credentials, asks for
' confirmation, then runs the print routine with the PDF and email flags set.
Partial Class frmBolletta
    Inherits System.Windows.Forms.Form

    Private Sub InvioEmail_Click(sender As System.Object, e As System.EventArgs) Handles InvioEmail.Click


        Dim rec As New ADODB.Recordset
        rec.Open("select * from clienti where codice=" & Val(idcliente.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
        ' BOF right after opening means no customer has this code. Val turns non-numeric text into
        ' 0.
        If rec.BOF Then
            MsgBox("Indirizzo email errato", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' For example, "rossi.example" has no "@", so Split gives one part and the address is
        ' rejected.
        If rec.Fields("indirizzoemail").Value.ToString.Split("@"c).Length = 1 Then
            MsgBox("Indirizzo email errato", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If rec.Fields("indirizzoemail").Value.ToString.Split("."c).Length = 1 Then
            MsgBox("Indirizzo email errato", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If ParametriObj.MailCredenziali = "" Then
            MsgBox("Parametri server email mancanti", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If MsgBox("Invia il documento a: " & rec.Fields("indirizzoemail").Value & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        ' The flags and the single copy are set only around the btn_stampa_Click call and cleared
        ' right after it.
        flagCreaPDF = True
        flagInvioEmail = True
        NCopieP.Text = "1"
        btn_stampa_Click(sender, e)

        flagInvioEmail = False
        flagCreaPDF = False

        Finally
            ' Finally closes the recordset on every early Exit Sub as well.
            rec.Close()
        End Try
    End Sub

    Private Sub tipodocumento_DoubleClick(sender As System.Object, e As System.EventArgs)
        sender.readonly = False
    End Sub

    Private Sub tipodocumento_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub
End Class
