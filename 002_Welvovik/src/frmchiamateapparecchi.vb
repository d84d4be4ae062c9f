' Edits one row of the "apparecchi" table through this form. Changing the id text box loads the
' row: each column is copied into the control whose name matches it, ignoring case, and the search
' goes up to three levels of nested containers. Saving checks that there is a client code, then
' hands the table, connection, form and id to ScriviCampiDaFormMySql and closes the form. The
' client and supplier code boxes call IdClienteModifica with their description boxes as their text
' changes. F2 on the code and descriptive fields opens lookups.
Imports ADODB
Public Class frmchiamateapparecchi

    ''' <summary>
    ''' Table name shared by the load query, the save call, the delete statement and the F2 distinct
    ''' lookups.
    ''' </summary>
    Private mytabella As String = "apparecchi"
    Private Sub idcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles idcliente.KeyDown
        ' F2 passes the pressed control itself to TabellaAnagrafica, so the lookup knows which box
        ' to serve.
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "")
        End If
    End Sub

    Private Sub idcliente_TextChanged(sender As Object, e As EventArgs) Handles idcliente.TextChanged

        ' Val reads the leading number, so text such as "60000" or "50001abc" is above the limit
        ' and IdClienteModifica is not called. The description box keeps its old text.
        If Val(sender.Text) > 50000 Then Exit Sub

        Dim rs As Recordset = New Recordset
        Dim rsNext As Recordset = New Recordset

        ' The code box and the cliente_d box are passed together as a pair.
        IdClienteModifica(sender, cliente_d)

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim s As New FrmAnagrafica
        ' The client code is copied in before the dialog opens. The dialog is disposed only after
        ' ShowDialog returns.
        s.codice.Text = idcliente.Text
        s.ShowDialog()
        s.Dispose()
    End Sub

    Private Sub idfornitore_KeyDown(sender As Object, e As KeyEventArgs) Handles idfornitore.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "")
        End If
    End Sub

    Private Sub TestoG1_TextChanged(sender As Object, e As EventArgs) Handles idfornitore.TextChanged

        If Val(sender.Text) > 50000 Then Exit Sub

        Dim rs As Recordset = New Recordset
        Dim rsNext As Recordset = New Recordset

        ' Same path as the client box, but the supplier description goes to fornitore_d.
        IdClienteModifica(sender, fornitore_d)
    End Sub

    Private Sub TestoG2_TextChanged(sender As Object, e As EventArgs) Handles fornitore_d.TextChanged

    End Sub

    Private Sub Salvabutt_Click(sender As Object, e As EventArgs) Handles Salvabutt.Click

        Dim rs As Recordset = New Recordset
        Dim myapppassword As String = ""


        ' An empty, zero or non-numeric client code stops the save. Focus is put back on the
        ' field.
        If CdblX(idcliente.Text) = 0 Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            idcliente.Focus()

            Exit Sub
        End If

        ' The row is picked by the numeric value of the id box, so the same id text must still be
        ' in place when saving.
        ScriviCampiDaFormMySql(mytabella, Conn, Me, "id", CdblX(id.Text))

        Me.Close()

    End Sub

    Private Sub marca_KeyDown(sender As Object, e As KeyEventArgs) Handles marca.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' All three F2 lookups, for marca, modello and tipoapparecchio, use the same table and
            ' the same arguments. Only the sender differs.
            TabellaDistinct(sender, mytabella, "", True, "", "")
        End If
    End Sub

    Private Sub marca_TextChanged(sender As Object, e As EventArgs) Handles marca.TextChanged

    End Sub

    Private Sub modello_KeyDown(sender As Object, e As KeyEventArgs) Handles modello.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, mytabella, "", True, "", "")
        End If
    End Sub

    Private Sub modello_TextChanged(sender As Object, e As EventArgs) Handles modello.TextChanged

    End Sub

    Private Sub tipoapparecchio_KeyDown(sender As Object, e As KeyEventArgs) Handles tipoapparecchio.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, mytabella, "", True, "", "")
        End If
    End Sub

    Private Sub tipoapparecchio_TextChanged(sender As Object, e As EventArgs) Handles tipoapparecchio.TextChanged

    End Sub

    Private Sub btnEliminaCliente_Click(sender As Object, e As EventArgs) Handles btnEliminaCliente.Click
        Dim lrec As New Recordset
        ' DefaultButton2 makes "No" the default, so pressing Enter does not delete.
        If MsgBox("Sei sicuro di voler eliminare questa scheda?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Attenzione") = MsgBoxResult.Yes Then
            Conn.Execute("delete  from " & mytabella & "  where id=" & CdblX(id.Text))
        End If
        ' The form closes whether or not the user confirmed the delete.
        Me.Close()
    End Sub

    Private Sub id_TextChanged(sender As Object, e As EventArgs) Handles id.TextChanged
        Dim ctl As Control
        Dim grp As Control
        Dim ctrlgroupobj As Control
        Dim dove As Control
        Dim rs As New Recordset
        Dim fld As Field
        Dim ctrlname As String
        Dim ctlname As String
        Dim sqls As String

        ' An empty or zero id clears the form through puliscicampi and runs no query.
        If Val(id.Text) = 0 Then
            puliscicampi(Me)
            Exit Sub
        End If

        sqls = "select * from " & mytabella & " where id=" & CdblX(id.Text)
        rs.Open(sqls, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' BOF right after Open means no row matched. The controls keep the values they already
        ' had.
        If rs.BOF Then
            rs.Close()
            Exit Sub
        End If

        ' Columns are matched to controls by name, ignoring case: a column "MARCA" fills the
        ' control "marca".
        For Each fld In rs.Fields
            ctrlname = UCase(fld.Name)
            For Each ctl In Me.Controls
                ctlname = UCase(ctl.Name)
                If ctrlname = ctlname Then
                    dove = ctl
                    ' For field type 1, the IIf writes 1 or 0 into the control's text, based on
                    ' the value after NullotoVuoto.
                    If fld.Type = 1 Then
                        dove.Text = IIf(NullotoVuoto(fld.Value), 1, 0)
                    ElseIf fld.Type = DataTypeEnum.adBoolean Then
                        ' A boolean field fills a RadioButton if that is the control. Otherwise
                        ' the control is cast to CheckBox, and the cast fails for any other
                        ' control type.
                        If TypeOf dove Is RadioButton Then
                            Dim cont1 As RadioButton = CType(dove, RadioButton)
                            cont1.Checked = fld.Value
                        Else
                            Dim cont As CheckBox = CType(dove, CheckBox)
                            cont.Checked = fld.Value
                        End If
                    Else
                        dove.Text = RTrim(NullotoVuoto(fld.Value))
                    End If
                    Exit For
                ElseIf ctl.HasChildren Then
                    For Each grp In ctl.Controls
                        ctlname = UCase(grp.Name)
                        If ctrlname = ctlname Then
                            dove = grp
                            If fld.Type = 1 Then
                                dove.Text = IIf(NullotoVuoto(fld.Value), 1, 0)
                            ElseIf fld.Type = DataTypeEnum.adBoolean Then
                                ' At this second level, a boolean field is always cast to
                                ' CheckBox, with no RadioButton case.
                                Dim cont As CheckBox = CType(dove, CheckBox)
                                cont.Checked = fld.Value
                            Else
                                dove.Text = RTrim(NullotoVuoto(fld.Value))
                            End If
                            Exit For
                        ElseIf grp.HasChildren Then
                            ' At the third level, a boolean field sets a CheckBox or a
                            ' RadioButton. Any other control type is left untouched.
                            For Each ctrlgroupobj In grp.Controls
                                ctlname = UCase(ctrlgroupobj.Name)
                                If ctrlname = ctlname Then
                                    dove = ctrlgroupobj
                                    If fld.Type = 1 Then
                                        dove.Text = IIf(NullotoVuoto(fld.Value), 1, 0)
                                    ElseIf fld.Type = DataTypeEnum.adBoolean Then
                                        If TypeOf dove Is CheckBox Then
                                            Dim cont As CheckBox = CType(dove, CheckBox)
                                            cont.Checked = fld.Value
                                        End If
                                        If TypeOf dove Is RadioButton Then
                                            Dim cont As RadioButton = CType(dove, RadioButton)
                                            cont.Checked = fld.Value
                                        End If
                                    Else
                                        dove.Text = RTrim(NullotoVuoto(fld.Value))
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Next
        ' The recordset is closed only after every field has been copied to the form.
        rs.Close()

    End Sub

    Private Sub BtnChiudi_Click(sender As Object, e As EventArgs) Handles BtnChiudi.Click
        ' Closes without saving anything that was edited.
        Me.Close()
    End Sub
End Class
