' A Windows Forms editor for single rows of the contabilità table, working through the ADODB
' connection Conn. Putting a number in Id loads that row by copying each column into the top-level
' control of the same name. Saving writes the controls back through ScriviCampiDaFormMySql, keyed
' on id, and Button1 deletes the row. The conto and clifor autocomplete lists are rebuilt from
' distinct table values on load, when clifor loses focus and after each save. Any change to conto
' recomputes the balance shown in saldo.
Imports ADODB
Public Class FrmContabilita

    ''' <summary>
    ''' Names the table for row loading and the F2 lookups, but several SQL strings below write the
    ''' table name literally.
    ''' </summary>
    Private MyTabella As String = "contabilità"
    ''' <summary>
    ''' Set to True by any keypress on the form, and reset to False on load, on clearing and on
    ''' saving.
    ''' </summary>
    Private MyFlagCambiato As Boolean
    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim e1 As Short = e.KeyCode
        ' Integer division by &H10000 keeps only the modifier bits of KeyData: Shift gives 1, Ctrl
        ' 2 and Alt 4, so Ctrl+S gives 2.
        Dim e2 As Short = e.KeyData \ &H10000
    End Sub
    Private Sub FrmContabilita_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        MyFlagCambiato = True
    End Sub
    Private Sub FrmUtenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MyFlagCambiato = False
        RiempiAutoComplete()
        ' Left 6 plus Right 2 shortens a dd/MM/yyyy date to dd/MM/yy, the same format puliscicampi
        ' uses.
        If Not IsDate(data.Text) Then data.Text = Strings.Left(CStr(Today), 6) & Strings.Right(CStr(Today), 2)
    End Sub
    Private Sub RiempiAutoComplete()

        Dim rs As Recordset = New Recordset
        Dim coll As AutoCompleteStringCollection
        Dim mycampo As String
        mycampo = "Conto"
        coll = New AutoCompleteStringCollection
        ' The conto suggestions are limited to rows whose clifor matches the current clifor text,
        ' so they depend on that field.
        rs.Open("select distinct " & mycampo & " from contabilità where clifor='" & Rp(clifor.Text) & "' order  by " & mycampo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        coll.Clear()
        With rs
            Do While Not rs.EOF
                coll.Add(NullotoVuoto(rs.Fields(mycampo).Value))
                rs.MoveNext()

            Loop
            rs.Close()
        End With
        conto.AutoCompleteCustomSource = coll
        mycampo = "clifor"
        coll = New AutoCompleteStringCollection
        ' The recordset is reopened without connection or cursor arguments, so this relies on it
        ' keeping the connection from the first Open.
        rs.Open("select distinct " & mycampo & " from contabilità order  by " & mycampo)
        coll.Clear()
        With rs
            Do While Not rs.EOF
                coll.Add(NullotoVuoto(rs.Fields(mycampo).Value))
                rs.MoveNext()

            Loop
            rs.Close()
        End With
        clifor.AutoCompleteCustomSource = coll
    End Sub
    ''' <summary>
    ''' Clears every TextBox and TestoG, recursing depth-first into any control with children. The
    ''' date reset after the loop runs once for each container visited and ends with today's short
    ''' date in data.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Control)

        Dim ctl As Control
        Dim cnt As Decimal
        cnt = 1
        For Each ctl In Container.Controls
            If TypeOf ctl Is TextBox Or TypeOf ctl Is TestoG Then
                With ctl
                    .Text = ""
                End With
            End If
            If ctl.HasChildren = True Then
                Call puliscicampi(ctl)
            End If
        Next
        data.Text = Strings.Left(CStr(Today), 6) & Strings.Right(CStr(Today), 2)
        MyFlagCambiato = False
    End Sub
    Private Sub Id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim rs As New Recordset
        Dim field As ADODB.Field
        Dim s1 As String
        Dim cntrl As Control
        Dim TestchkBox As CheckBox
        Dim nUpDown As NumericUpDown
        Dim szTemp As String
        Dim myCntrl As Control
        Dim sql As String

        ' An Id of zero or a non-numeric Id loads nothing and leaves the current field values in
        ' place.
        If Val(Id.Text) = 0 Then

        Else
            sql = "select * from " & MyTabella & " where id=" & CDblX(Id.Text)
            rs.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then
                For Each field In rs.Fields
                    s1 = UCase(field.Name)
                    ' Only the form's direct controls are searched, with a case-insensitive name
                    ' match, so fields whose controls sit inside containers are not filled.
                    For Each cntrl In Me.Controls
                        szTemp = UCase(cntrl.Name)

                        If s1 = szTemp Then
                            myCntrl = cntrl
                            If field.Type = 1 Then
                                myCntrl.Text = IIf(NullotoVuoto(field.Value), 1, 0)
                            ElseIf field.Type = DataTypeEnum.adBoolean Then

                                TestchkBox = cntrl
                                TestchkBox.Checked = field.Value

                            ElseIf (field.Type = DataTypeEnum.adDate Or field.Type = DataTypeEnum.adDBTimeStamp) And Not IsDBNull(field.Value) Then
                                ' Dates are shortened the same way as on load, and null dates fall
                                ' through to the text branch.
                                myCntrl.Text = Strings.Left(CStr(field.Value), 6) & Strings.Right(CStr(field.Value), 2)
                            Else

                                myCntrl.Text = RTrim(NullotoVuoto(field.Value))
                                ' The text is set first. A NumericUpDown then has its Value
                                ' overwritten from the raw field.
                                If TypeOf myCntrl Is NumericUpDown Then
                                    nUpDown = myCntrl
                                    nUpDown.Value = field.Value
                                End If
                            End If
                            ' Only the first control with a matching name is filled.
                            Exit For
                        End If
                    Next

                Next
            End If
            rs.Close()
        End If
    End Sub

    Private Sub StampaToolStripButton_Click(sender As Object, e As EventArgs)
        ' A print failure shows a critical message instead of letting the exception escape.
        Try
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox("Impossibile stamparerred while trying to load the  ", vbCritical + vbOKOnly)
        End Try
    End Sub
    Private Sub conto_KeyDown(sender As Object, e As KeyEventArgs) Handles conto.KeyDown
        ' F2 opens TabellaDistinct for this control's column. The clifor and Causale handlers also
        ' pass True.
        If e.KeyCode = Keys.F2 Then TabellaDistinct((sender), MyTabella, sender.name)
    End Sub

    Private Sub sottoconto_KeyDown(sender As Object, e As KeyEventArgs) Handles clifor.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaDistinct((sender), MyTabella, sender.name, True)
    End Sub

    Private Sub sottoconto_LostFocus(sender As Object, e As EventArgs) Handles clifor.LostFocus
        ' Rebuilds the lists so the conto suggestions follow the clifor that was just entered.
        RiempiAutoComplete()
    End Sub

    Private Sub sottoconto_TextChanged(sender As Object, e As EventArgs) Handles clifor.TextChanged

    End Sub

    Private Sub NuovoToolStripButton_Click(sender As Object, e As EventArgs)
        puliscicampi(Me)
        data.Text = Strings.Left(CStr(Today), 6) & Strings.Right(CStr(Today), 2)

    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        data.Text = Today.ToShortDateString


        Dim rs = New Recordset
        ' The limit clause takes the row with the highest id, so a new form opens with the last
        ' conto used. Setting conto.Text also fires conto_TextChanged, which fills saldo.
        rs.Open("select * from contabilità order by id desc limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            conto.Text = rs.Fields("conto").Value
        End If
        rs.Close()
    End Sub
    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
    Private Sub Causale_KeyDown(sender As Object, e As KeyEventArgs) Handles Causale.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaDistinct((sender), MyTabella, sender.name, True)
    End Sub

    Private Sub Causale_TextChanged(sender As Object, e As EventArgs) Handles Causale.TextChanged

    End Sub

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        Dim rs As New Recordset

        ' The date goes through pdata before validation. An invalid date stops the save and puts
        ' focus back on data.
        data.Text = pdata(data.Text)
        If Not IsDate(data.Text) Then
            MsgBox("Scheda incompleta", vbCritical) ' Mostra un messaggio...
            data.Focus()
            Exit Sub
        End If
        ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", CDblX(Id.Text))
        MyFlagCambiato = False
        ' Id and conto are captured before clearing. conto is put back for the next entry, and an
        ' edited existing record closes the form while a new entry keeps it open.
        Dim MyLastconto = conto.Text
        Dim MyLastId = Id.Text
        puliscicampi(Me)
        conto.Text = MyLastconto
        RiempiAutoComplete()
        data.Focus()
        If MyLastId <> "" Then Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' With no numeric Id there is nothing to delete, and confirmation is required before the
        ' row is removed.
        If CDblX(Id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la registrazione corrente?", vbYesNo + vbQuestion) <> vbYes Then Exit Sub
        Conn.Execute("delete from contabilità where id=" & CDblX(Id.Text))
        Me.Close()

    End Sub

    Private Sub conto_TextChanged(sender As Object, e As EventArgs) Handles conto.TextChanged
        Dim rs As New Recordset

        saldo.Text = ""
        ' This runs on every change to conto. For example, rows with entrata 100 and uscita 0, and
        ' with entrata 0 and uscita 30, give a saldo of 70.
        rs.Open("Select sum(entrata-uscita) as s from contabilità where conto='" & Rp(conto.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then saldo.Text = Nulloto0(rs.Fields("s").Value)
        rs.Close()

    End Sub
End Class
