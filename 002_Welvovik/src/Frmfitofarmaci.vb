' Edits one row of the table named in MyTabella through a form whose controls are named after that
' table's columns. Setting Id's text loads the matching row into those controls. Saving first
' checks the date and tipomov, then makes sure a row with that id exists, creating one through
' RecordVuotoMysql when none does. It then hands the form and the id to ScriviCampiDaFormMySql,
' and puliscicampi resets the form afterwards. Setting idarticolo looks up the item in magazz to
' fill its description and code, while F2 on clifor and any key in ricercatext open lookups
' through shared helpers.
Imports ADODB
Public Class Frmfitofarmaci
    ''' <summary>
    ''' Table used by every query and the delete in this form, and passed to the F2 lookups.
    ''' </summary>
    Dim MyTabella As String = "registrocaricoscaricofitofarmaci"
    ''' <summary>
    ''' Set by any key press on the form and reset on load, on clear and after a save.
    ''' </summary>
    Dim MyFlagCambiato As Boolean
    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles Me.KeyDown
        Dim k As Short, Shift As Short
        k = e.KeyCode
        ' Modifier keys sit above the low 16 bits of KeyData, so integer division by &H10000
        ' leaves only the modifier flags.
        Shift = e.KeyData \ &H10000
    End Sub

    Private Sub FrmContabilita_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles Me.KeyPress
        MyFlagCambiato = True

    End Sub

    Private Sub FrmUtenti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        MyFlagCambiato = False
        ' The box is filled with today only when it does not already hold a date. With a
        ' ten-character short date such as dd/MM/yyyy, the first six and last two characters are
        ' kept, so the year shrinks to two digits.
        If Not IsDate(datacaricoscarico.Text) Then _
            datacaricoscarico.Text = Strings.Left(Today, 6) & Strings.Right(Today, 2)

    End Sub
    Sub puliscicampi(ByVal Container As Control)
        Dim ctrl2 As Control
        For Each ctrl2 In Container.Controls
            ' Only TextBox and TestoG controls are emptied; other controls keep their values.
            If TypeOf ctrl2 Is TextBox Or TypeOf ctrl2 Is TestoG Then
                ctrl2.Text = ""
            End If
            ' Recursion reaches controls inside containers, so nested text boxes are cleared too.
            If ctrl2.HasChildren Then
                puliscicampi(ctrl2)
            End If
        Next
        ' Runs at every recursion level, so the date box always ends up refilled with today.
        datacaricoscarico.Text = Strings.Left(Today, 6) & Strings.Right(Today, 2)
        MyFlagCambiato = False
    End Sub


    Private Sub Id_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim ctrl As Control
        Dim ctlo As Control
        Dim ctrl2 As Windows.Forms.CheckBox
        Dim C As New Recordset
        Dim Camp As Field
        Dim CampoP As String, CampoOb As String, StrSql As String
        ' An empty or non-numeric Id gives Val zero, so nothing is loaded and the controls keep
        ' their current contents.
        If Val(Id.Text) <> 0 Then
            StrSql = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
            C.Open(StrSql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not C.BOF Then
                ' Each column is matched to a top-level control of the same name, ignoring case.
                ' Columns without such a control are skipped, and controls nested inside
                ' containers are not searched.
                For Each Camp In C.Fields
                    CampoP = UCase(Camp.Name)
                    For Each ctrl In Me.Controls
                        CampoOb = UCase(ctrl.Name)
                        If CampoP = CampoOb Then
                            ctlo = ctrl
                            ' Columns of type code 1 are shown as the text 1 or 0, boolean columns
                            ' tick a CheckBox, and non-null dates get the same two-digit-year
                            ' format as the load code.
                            If Camp.Type = 1 Then
                                ctlo.Text = IIf(CBool(NullotoVuoto(Camp.Value)), 1, 0)
                            ElseIf Camp.Type = DataTypeEnum.adBoolean Then
                                ctrl2 = ctrl
                                ctrl2.Checked = CBool(Camp.Value)
                            Else
                                If (Camp.Type = DataTypeEnum.adDate Or Camp.Type = DataTypeEnum.adDBTimeStamp) And Not IsDBNull(Camp.Value) Then
                                    ctlo.Text = Strings.Left(CStr(CDate(Camp.Value).Date), 6) & Strings.Right(CStr(CDate(Camp.Value).Date), 2)

                                Else
                                    ctlo.Text = RTrim(NullotoVuoto(Camp.Value))
                                    ' A NumericUpDown gets both its text and its Value; a null
                                    ' column leaves the Value unchanged.
                                    If TypeOf ctlo Is NumericUpDown Then
                                        Dim ctrlN As NumericUpDown
                                        ctrlN = ctrl
                                        If Not IsDBNull(Camp.Value) Then ctrlN.Value = CDec(Camp.Value)
                                    End If
                                End If
                            End If
                            ' Stops at the first control whose name matches.
                            Exit For
                        End If
                    Next
                Next
            End If
            C.Close()
        End If
    End Sub

    Private Sub StampaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.PrintDocument1.Print()
        Catch ex As Exception
            ' Any printing failure shows a message and leaves the form as it is.
            MsgBox("Impossibile stamparerred while trying to load the  ", MsgBoxStyle.Critical)
            Exit Sub
        End Try
    End Sub


    Private Sub conto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, MyTabella, sender.name, False, "", "")
        End If

    End Sub

    ''' <summary>
    ''' F2 opens the TabellaDistinct lookup for this box's column, passing True where conto's
    ''' handler passes False.
    ''' </summary>
    Private Sub sottoconto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles clifor.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, MyTabella, sender.name, True, "", "")
        End If
    End Sub

    Private Sub sottoconto_TextChanged(sender As Object, e As System.EventArgs) Handles clifor.TextChanged

    End Sub
    Private Sub NuovoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        puliscicampi(Me)
        datacaricoscarico.Text = Strings.Left(Today, 6) & Strings.Right(Today, 2)
    End Sub
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btn_chiudi_Click(sender As System.Object, e As System.EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

  
    Private Sub Causale_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, MyTabella, sender.name, True, "", "")
        End If

    End Sub

    Private Sub Causale_TextChanged(sender As Object, e As System.EventArgs)

    End Sub

   
  
    Private Sub btn_salva_Click(sender As System.Object, e As System.EventArgs) Handles btn_salva.Click
        Dim C As New Recordset
        Dim STRSQL As String
        ' Both checks must pass before anything is written; tipomov accepts only the text 1 or 2.
        If Not IsDate((datacaricoscarico.Text)) Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            datacaricoscarico.Focus()
        ElseIf tipomov.Text <> "1" And tipomov.Text <> "2" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            tipomov.Focus()

        Else
            STRSQL = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
            C.Open(STRSQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Dim DoveId As Int64 = CdblX(Id.Text)
            ' When no row has this id, including an empty or zero Id, RecordVuotoMysql supplies
            ' the id of the row to write into.
            If C.BOF Then
                DoveId = RecordVuotoMysql(MyTabella, Conn, "id", 0)
            End If
            C.Close()
            ' The row is written from the form's controls only after the id is settled, so a new
            ' entry and an edit take the same path.
            ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", DoveId)
            MyFlagCambiato = False
            puliscicampi(Me)
            datacaricoscarico.Focus()
            ' After clearing, an empty Id closes the form; otherwise the form stays open for the
            ' next entry.
            If Id.Text = "" Then
                Me.Close()
            End If
        End If

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' A zero or empty id means there is no saved row, so there is nothing to delete.
        If CdblX(Id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la registrazione corrente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
            Me.Close()
        End If
    End Sub

    Private Sub conto_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub ricercatext_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ricercatext.KeyDown
        ' Every key pressed in the search box goes to TabellaArticoli, not just F2.
        TabellaArticoli(sender)
    End Sub

    Private Sub ricercatext_TextChanged(sender As Object, e As System.EventArgs) Handles ricercatext.TextChanged

    End Sub

    

    Private Sub Label3_Click(sender As System.Object, e As System.EventArgs) Handles idarticolo.Click

    End Sub

    Private Sub Label3_TextChanged(sender As System.Object, e As System.EventArgs) Handles idarticolo.TextChanged
        Dim CC As Recordset
        CC = New Recordset
        CC.Open("select * from magazz where id=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' When no item matches, only the description is cleared and ricercatext keeps its text.
        If Not CC.BOF Then
            Nomearticolo.Text = NullotoVuoto(CC.Fields("Descrizione").Value)
            ricercatext.Text = NullotoVuoto(CC.Fields("codice").Value)
        Else
            Nomearticolo.Text = ""
        End If
        CC.Close()
    End Sub

    Private Sub idanagrafica_TextChanged(sender As System.Object, e As System.EventArgs) Handles idanagrafica.TextChanged
        IdClienteModifica(sender, anagrafica_desc)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim frm As New FrmArticolo()
        ' The item id is set before the dialog opens, and the form is disposed once the dialog
        ' closes.
        frm.id.Text = idarticolo.Text
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
