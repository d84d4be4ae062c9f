''' <summary>
''' Edits number and date of a received document (fatturedati, tipomovimento 1) opened from the
''' document archive; the archive list is refreshed after saving.
''' </summary>
Public Class frmfatturericevutemodifica
    Public myform As frmFatturaRichiamaRistampa

    Private Sub frmfatturericevutemodifica_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rs As New ADODB.Recordset
        rs.Open("select numdoc, datadoc from fatturedati where idnumber=" & CdblX(Id.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            numdoc.Text = Convert.ToString(rs.Fields("numdoc").Value)
            If IsDate(rs.Fields("datadoc").Value) Then datadoc.Text = Format(rs.Fields("datadoc").Value, "dd/MM/yyyy")
        End If
        rs.Close()
    End Sub

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        ' A text that is not a date ends the click silently, so nothing is saved and the form
        ' stays open.
        If Not IsDate(datadoc.Text) Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        ' The ? placeholders are positional, so the parameters must be appended in this order:
        ' numdoc, datadoc, then idnumber.
        cmd.CommandText = "update fatturedati set numdoc=?, datadoc=? where idnumber=?"
        ' Math.Max keeps the size at least 1, so an empty number still gets a valid parameter
        ' length.
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, numdoc.Text.Length), numdoc.Text))
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, CDate(datadoc.Text)))
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, CInt(CdblX(Id.Text))))
        cmd.Execute()
        ' With myform left as Nothing, saving skips the list refresh and only closes.
        If myform IsNot Nothing Then myform.btn_ok.PerformClick()
        Close()
    End Sub
End Class
