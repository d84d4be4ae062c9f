''' <summary>
''' Applies bulk changes to the magazz rows that match the condition in mywhere, on the column
''' chosen in ListBox1. Each action first counts the matching rows and asks for confirmation before
''' it writes anything. Button1 changes a numeric column by setting a value, adding or subtracting
''' it, or applying a percentage. Button2 sets or substring-replaces a non-numeric column through
''' parameters built by ParametroTesto, optionally narrowed to the ids in
''' ListaIdDaSelezionatoFrmElenco. Button3 recomputes a price column row by row from cost, VAT rate
''' and markup.
''' </summary>
Public Class frmInventarioReplace

    ''' <summary>
    ''' Holds a SQL condition that is appended after "where" in every query here, so it must be a
    ''' complete condition without the keyword; this class never assigns it.
    ''' </summary>
    Public mywhere As String = ""
    Private Sub frmInventarioReplace_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The entries go into the SQL verbatim as column names, so each one must match a magazz
        ' column.
        ListBox1.Items.Add("Costo")
        ListBox1.Items.Add("Prezzo1")
        ListBox1.Items.Add("Prezzo2")
        ListBox1.Items.Add("Prezzo3")
        ListBox1.Items.Add("Descrizione")
        ListBox1.Items.Add("Categoria")
        ListBox1.Items.Add("CategoriaCatalogo")
        ListBox1.Items.Add("Note")
        ListBox1.Items.Add("Marca")


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles button1.Click


        Dim rs As New ADODB.Recordset
        Dim t As Object
        Dim fa As ADODB.Field
        t = PrimoCampoPrimoRecord("Select count(id) as t from  magazz where " & mywhere, Nothing)
        If MsgBox("Attenzione, funzione non consigliata," & t & " articoli da variare. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        If ListBox1.Text = "" Then Exit Sub

        ' Only field metadata is needed, so one row is enough; the type of the chosen column
        ' decides whether the numeric update may run.
        rs.Open("select * from magazz limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        fa = rs.Fields(ListBox1.Text)

        ' The Then branch is empty: numeric types fall through to the updates, and every other
        ' type stops with the message.
        If fa.Type = ADODB.DataTypeEnum.adNumeric Or fa.Type = ADODB.DataTypeEnum.adNumeric Or fa.Type = ADODB.DataTypeEnum.adCurrency Or fa.Type = ADODB.DataTypeEnum.adDouble Or fa.Type = ADODB.DataTypeEnum.adSingle Or fa.Type = ADODB.DataTypeEnum.adInteger Or fa.Type = ADODB.DataTypeEnum.adSmallInt Then
        Else
            MsgBox("Tipo campo non valido. Impossibile continuare.", vbCritical)
            rs.Close()
            Exit Sub
        End If
        rs.Close()

        ' The checkboxes are tested independently, so the options set decide which updates run;
        ' all of them use the same mywhere condition.
        If sostituisci.Checked Then
            Conn.Execute("Update magazz set " & ListBox1.Text & "=" & RValuta(CdblX(valore.Text)) & " where " & mywhere)
        End If
        If avalore.Checked Then
            If incrementa.Checked Then
                Conn.Execute("Update magazz set " & ListBox1.Text & "=" & ListBox1.Text & "+" & RValuta(CdblX(valore.Text)) & " where " & mywhere)
            End If

            If decrementa.Checked Then
                Conn.Execute("Update magazz set " & ListBox1.Text & "=" & ListBox1.Text & "-" & RValuta(CdblX(valore.Text)) & " where " & mywhere)
            End If
        Else
            If incrementa.Checked Then
                ' In percent mode, with valore 10, a value of 100 becomes 100*(1+10/100) = 110;
                ' decrementa with 10 gives 90.
                Conn.Execute("Update magazz set " & ListBox1.Text & "=" & ListBox1.Text & "*(1+" & RValuta(CdblX(valore.Text)) & "/100) where " & mywhere)
            End If

            If decrementa.Checked Then
                Conn.Execute("Update magazz set " & ListBox1.Text & "=" & ListBox1.Text & "*(1-" & RValuta(CdblX(valore.Text)) & "/100) where " & mywhere)
            End If
        End If


        MsgBox("Operazione completata", vbInformation)


    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click


        Dim rs As New ADODB.Recordset
        Dim t As Object
        Dim fa As ADODB.Field
        Dim filtro As String = mywhere
        ' Opening the group with false lets each id be appended as " or id = n"; ids 5 and 8 give
        ' mywhere & " and (false or id = 5 or id = 8 )". With no ids, the filter is mywhere alone.
        If ListaIdDaSelezionatoFrmElenco.Count > 0 Then
            filtro &= " and (false"
            For i = 0 To ListaIdDaSelezionatoFrmElenco.Count - 1
                filtro &= " or id = " & ListaIdDaSelezionatoFrmElenco(i)
            Next
            filtro &= " )"
        End If
        t = PrimoCampoPrimoRecord("Select count(id) as t from  magazz where " & filtro, Nothing)
        If MsgBox("Attenzione, funzione non consigliata, " & t & " articoli da variare. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        If ListBox1.Text = "" Then Exit Sub

        rs.Open("select * from magazz limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        fa = rs.Fields(ListBox1.Text)

        ' This is the reverse of Button1: here a numeric column is rejected, so only non-numeric
        ' columns reach the text update.
        If fa.Type = ADODB.DataTypeEnum.adNumeric Or fa.Type = ADODB.DataTypeEnum.adNumeric Or fa.Type = ADODB.DataTypeEnum.adCurrency Or fa.Type = ADODB.DataTypeEnum.adDouble Or fa.Type = ADODB.DataTypeEnum.adSingle Or fa.Type = ADODB.DataTypeEnum.adInteger Or fa.Type = ADODB.DataTypeEnum.adSmallInt Then
            MsgBox("Tipo campo non valido. Impossibile continuare.", vbCritical)
            rs.Close()
            Exit Sub
        End If
        rs.Close()

        If sostituiscicon.Text.Trim = "" Then
            If MsgBox("Stringa di testo vuota. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                sostituiscicon.Focus()
                Exit Sub
            End If
        End If
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        ' An empty search string replaces the whole field with sostituiscicon. Otherwise SQL
        ' replace swaps each occurrence of stringa in the field, and the two ? placeholders are
        ' filled in append order: search text first, then replacement.
        If stringa.Text.Trim = "" Then
            cmd.CommandText = "Update magazz set " & ListBox1.Text & "=? where " & filtro
            cmd.Parameters.Append(ParametroTesto(cmd, sostituiscicon.Text))
        Else
            cmd.CommandText = "Update magazz set " & ListBox1.Text & "=replace(" & ListBox1.Text & ",?,?) where " & filtro
            cmd.Parameters.Append(ParametroTesto(cmd, stringa.Text))
            cmd.Parameters.Append(ParametroTesto(cmd, sostituiscicon.Text))
        End If
        cmd.Execute()

        MsgBox("Operazione completata", vbInformation)



    End Sub

    Private Sub btnchiudi_Click(sender As Object, e As EventArgs) Handles btnchiudi.Click
        Me.Close()
    End Sub

    Private Function ParametroTesto(cmd As ADODB.Command, testo As String) As ADODB.Parameter
        ' The size is at least 1, so an empty text still produces an input parameter with a
        ' positive size.
        Return cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, testo.Length), testo)
    End Function

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click


        Dim rs As New ADODB.Recordset
        Dim t As Object
        t = PrimoCampoPrimoRecord("Select count(id) as t from  magazz where " & mywhere, Nothing)
        If MsgBox("Attenzione, funzione non consigliata," & t & " articoli da variare. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        If ListBox1.Text = "" Then Exit Sub

        ' Only the three price columns can be recomputed here, and the comparison ignores case
        ' through ToUpper.
        If Not Array.IndexOf({"PREZZO1", "PREZZO2", "PREZZO3"}, ListBox1.Text.ToUpper) >= 0 Then
            MsgBox("Tipo campo non valido. Impossibile continuare.", vbCritical)
            Exit Sub
        End If


        ' Unlike the other actions, this reads every matching row and then writes each one back by
        ' its id.
        rs.Open("select * from magazz where " & mywhere, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim costolordo As New Decimal

        Do Until rs.EOF
            ' With costo 100, a rate of 22 returned by CercaCodiceIva and ricarica 30, the result
            ' is 100*1.22*1.30 = 158.6.
            costolordo = rs.Fields("costo").Value * (1 + CercaCodiceIva(rs.Fields("codiceiva").Value) / 100) * (1 + CdblX(ricarica.Text) / 100)
            Conn.Execute("Update magazz set " & ListBox1.Text & "=" & RValuta(costolordo) & " where id=" & rs.Fields("id").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        MsgBox("Operazione completata", vbInformation)


    End Sub
End Class
