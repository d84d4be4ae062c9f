' Drives a touch-screen till on the sale form: a top row of function labels and a grid of article
' labels that feed keystrokes into the form. Clicks replay keystrokes through SendKeys, mostly
' into the Chiave field, so touch input reaches the same keyboard handling the form already has.
' RiempiBottoni must run before RiempiBottoniArticoli, because the latter finds the article labels
' by the names the former gives them. The menu handlers bulk-update the vendite rows of the
' current register and sub-register, realign the document being edited if there is one, then
' refill the sale grid.
Imports System.Data.Entity
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports ADODB
Imports Elreren
Imports FatturaElettronica
Imports FluentValidation
Imports It.FattureInCloud.Sdk
Imports MadMilkman.Ini
Imports Microsoft
Imports Microsoft.Office.Interop
Imports zxing.Aztec
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        If MsgBox("Sei sicuro di voler procedere?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Zeroes the unit price of every sale row in the current register; when
            ' TipoOperazioneV_A is 1 the sub-register filter uses Sottocassan, otherwise
            ' SottocassaCn.
            Conn.Execute("update vendite  set prezzo_unitario=0 where tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocaSSAN=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn))
            If FlagDaModificaArticoliDocumento Then
                AllineaFatturearticolidamodifica()
            End If
            RiempiGrigliaVendite()
            MsgBox("Operazione completata", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Builds both label panels from scratch; the three arrays are parallel, so index i gives a
    ''' label's caption, the keys it sends and its tooltip.
    ''' </summary>
    Sub RiempiBottoni()
        Dim Rstag As New Recordset
        Dim Nomibottoni() As String
        Dim Contenuto() As String
        Dim Descrizione() As String
        Dim conta As Byte
        Nomibottoni = {"Cassa 1", "Cassa 2", "Cassa 3", "F5", "F8", "Apertura", "F9", "^U", "F11", "F12",
            "Preconto", "Dividi", "S", "V", "-", "*1", "*2", "*3", "*4"}
        Contenuto = {"{F1}", "{F2}", "{F3}", "{F5}", "{F8}", "^(n)", "{F9}", "^(u)", "{F11}", "{F12}",
            "^(p)", "^(d)", "S", "V", "*-1{enter}", "*1{enter}", "*2{enter}", "*3{enter}", "*4{enter}"}

        Descrizione = {"Cassa 1", "Cassa 2", "Cassa 3", "Elimina lista", "Elimina ultima riga", "Apertura cassetto cassa", "Scarico tipo F9", "Richiama ultima vendita", "Scarico tipo F11", "Scarico tipo F12",
            "Pre-Conto", "Dividi conto", "Sconto Euro su totale", "Visualizza prezzo", "Reso", "Moltiplicatore 1", "Moltiplicatore 2", "Moltiplicatore 3", "Moltiplicatore 4"}
        FlowAlti.Controls.Clear()
        For conta = 1 To Nomibottoni.Length
            BottoniAlti = New Label
            With BottoniAlti
                FlowAlti.Controls.Add(BottoniAlti)
                .Height = 50
                .Width = 70
                .BorderStyle = BorderStyle.FixedSingle
                .FlatStyle = FlatStyle.Popup
                .TextAlign = ContentAlignment.MiddleCenter
                .Text = Nomibottoni(conta - 1)
                ' Short captions get a larger bold font: "F5" (2 characters) uses 12 bold, "Cassa
                ' 1" (7) uses 10 regular.
                If Nomibottoni(conta - 1).Length < 5 Then
                    .Font = New Font("Arial", 12, FontStyle.Bold)
                Else
                    .Font = New Font("Arial", 10, FontStyle.Regular)
                End If
                .Tag = Contenuto(conta - 1)
                Me.ToolTip1.SetToolTip(BottoniAlti, Descrizione(conta - 1))
                If Contenuto(conta - 1) = "{F9}" Then
                    .BackColor = Color.Beige
                End If
                ' The name embeds the SendKeys string, which is how EvidenziaSottoCassa later
                ' finds the sub-register labels by name.
                .Name = "BottoniAlti_" & Contenuto(conta - 1)
                .Visible = True
                AddHandler BottoniAlti.Click, AddressOf ClickSuBottoniAlti
            End With
        Next
        FlowBottoni.Controls.Clear()
        conta = 0
        ' Article slots are numbered 1 to mymassimo, matching the grigliacassa values stored in
        ' magazz.
        Do While conta < mymassimo
            conta = conta + 1
            BottoneArticolo = New Label
            With BottoneArticolo
                FlowBottoni.Controls.Add(BottoneArticolo)
                .Height = 50
                .Width = 80
                .AllowDrop = True
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left
                .Text = ""
                .BackColor = Color.White
                .BorderStyle = BorderStyle.Fixed3D
                .TextAlign = ContentAlignment.MiddleCenter
                .Name = "bottonearticolo_" & conta.ToString
                .Tag = 0
                .Visible = True
                AddHandler BottoneArticolo.Click, AddressOf ClickSuBottonearticolo
                AddHandler BottoneArticolo.MouseDown, AddressOf MouseDownSuBottonearticolo
            End With
        Loop

    End Sub

    ''' <summary>
    ''' Repaints the category labels and article slots for CategoriaAttiva, clearing every slot
    ''' before filling only those with a matching article.
    ''' </summary>
    Sub RiempiBottoniArticoli()
        Dim rs As New Recordset
        Dim conta As Byte
        Dim bottone As Label
        Dim sql As String
        For conta = 0 To 3
            PanelTouch.Controls("Categoria_" & conta.ToString).BackColor = Color.FromArgb(128, 128, 255)
        Next
        ' 65.ToString binds first, and the subtraction converts it back to a number, so category
        ' "C" gives 67 - 65 = 2 and highlights Categoria_2.
        PanelTouch.Controls("Categoria_" & Asc(CategoriaAttiva) - 65.ToString).BackColor = Color.LightBlue
        'Cerco cosa c'è
        For Each elemento As Label In FlowBottoni.Controls
            bottone = New Label
            bottone = elemento
            ' Text and Tag are cleared so slots without a matching article show blank.
            bottone.Text = ""
            bottone.Tag = ""
            bottone.BackColor = Color.DarkSlateBlue
            bottone.ForeColor = Color.White
        Next
        sql = "Select * from magazz where grigliacassa>0 "

        sql = sql & " and (grigliacassacategoria='" & Replace(CategoriaAttiva, "'", "''") & "'"
        ' Category A also shows articles with a blank category, so slot assignments with no
        ' category appear under A.
        If CategoriaAttiva = "A" Then
            sql = sql & " or grigliacassacategoria=''"
        End If
        sql = sql & ")"

        sql = sql & " order by grigliacassa"
        rs.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        While Not rs.EOF
            ' Slots numbered above mymassimo have no label, so those rows are skipped.
            If rs.Fields("grigliacassa").Value <= mymassimo Then
                bottone = New Label
                ' WinForms matches control keys case-insensitively, so "Bottonearticolo_" finds
                ' the labels named "bottonearticolo_".
                bottone = FlowBottoni.Controls.Item("Bottonearticolo_" & rs.Fields("grigliacassa").Value)
                If Trim(rs.Fields("Grigliacassatesto").Value) = "" Then
                    bottone.Text = rs.Fields("Descrizione").Value
                Else
                    bottone.Text = rs.Fields("Grigliacassatesto").Value
                End If
                ' The article ID in Tag is what the click and right-click handlers read back.
                bottone.Tag = rs.Fields("ID").Value

                ' Any failure reading or converting the stored colour leaves the slot's reset
                ' colours in place.
                Try
                    If rs.Fields("grigliacassacolore").Value <> 0 Then
                        bottone.BackColor = Color.FromArgb(CInt(rs.Fields("grigliacassacolore").Value))
                        bottone.ForeColor = Color.DarkSlateBlue
                    Else
                        bottone.BackColor = Color.DarkSlateBlue
                        bottone.ForeColor = Color.White
                    End If
                Catch ex As Exception

                End Try
            End If
            rs.MoveNext()
        End While
        rs.Close()

    End Sub
    ''' <summary>
    ''' Looks up the article whose ID is in the slot's Tag and types its barcode into Chiave
    ''' followed by Enter, as a scanner would.
    ''' </summary>
    Private Sub ClickSuBottonearticolo(sender As Object, e As EventArgs)
        Dim rs As New Recordset
        Dim conta As Integer
        Dim sbarra As String
        conta = CdblX(CType(sender, Label).Tag)
        rs.Open("select * from magazz where id=" & conta, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            If rs.Fields("codicebarre").Value <> "" Then
                sbarra = ""
                ' With barcode type 2 and a number between 0 and 99999 in Chiave, the code is
                ' rebuilt from the first 7 stored characters, the number padded to 5 with zeros,
                ' and a check character from CheckBar, 13 characters in all.
                If (rs.Fields("tipocodicebarre").Value = 2 And IsNumeric(Chiave.Text) And CdblX(Chiave.Text) < 99999 And CdblX(Chiave.Text) > 0) Then
                    Chiave.Focus()
                    sbarra = rs.Fields("codicebarre").Value.ToString.Substring(0, 7)
                    sbarra = sbarra & giust(CdblX(Chiave.Text), "0", 5)
                    sbarra = sbarra & CheckBar(sbarra)
                Else
                    sbarra = rs.Fields("codicebarre").Value
                End If
                ' Chiave is focused and emptied first so the sent keys replace its content instead
                ' of appending to it.
                Chiave.Focus()
                Chiave.Text = ""
                SendKeys.SendWait(EscapeSendKeys(sbarra) & "{enter}")
            End If
        End If
        rs.Close()
    End Sub
    ''' <summary>
    ''' Right-click only: on an empty slot it assigns the article of the grid's current row, on a
    ''' filled slot it opens that article; either way the editor is shown modally and the slots are
    ''' repainted.
    ''' </summary>
    Private Sub MouseDownSuBottonearticolo(sender As Object, e As MouseEventArgs)
        Dim rs, Rscat As New Recordset
        Dim conta As Integer
        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            conta = CdblX(CType(sender, Label).Tag)
            If conta = 0 Then
                'categoriamerc
                If Not IsNothing(griglia.CurrentRow) Then
                    If CdblX(griglia.CurrentRow.Cells("idarticolo").Value) <> 0 Then
                        rs.Open("Select * from magazz where id=" & CdblX(griglia.CurrentRow.Cells("idarticolo").Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                        If Not rs.BOF Then
                            ' The slot number comes from the label name, e.g. "bottonearticolo_5"
                            ' split on "_" gives 5, stored with the active category.
                            Conn.Execute("update magazz set grigliacassacategoria='" & Replace(CategoriaAttiva, "'", "''") & "',grigliacassa=" & sender.name.ToString.Split("_")(1) & " where id=" & CdblX(griglia.CurrentRow.Cells("idarticolo").Value))
                            conta = CdblX(griglia.CurrentRow.Cells("idarticolo").Value)
                            Dim frm As New FrmArticolo
                            frm.id.Text = conta
                            frm.ShowDialog()
                            frm.Dispose()
                            RiempiBottoniArticoli()
                        End If
                        rs.Close()
                    End If
                End If
            Else
                ' Filled slot: the Tag holds the article ID, which is opened directly in the
                ' editor.
                rs.Open("Select * from magazz where id=" & conta, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not rs.BOF Then
                    Dim frm As New FrmArticolo
                    frm.id.Text = conta
                    frm.ShowDialog()
                    frm.Dispose()
                    RiempiBottoniArticoli()
                End If
                rs.Close()
            End If

        End If
    End Sub
    ''' <summary>
    ''' The clicked label's text becomes the active category, so it must be a letter whose code
    ''' minus 65 names one of the four Categoria labels.
    ''' </summary>
    Private Sub Categoria_3_Click(sender As Object, e As EventArgs) Handles Categoria_0.Click, Categoria_1.Click, Categoria_2.Click, Categoria_3.Click
        CategoriaAttiva = sender.text
        RiempiBottoniArticoli()
        Chiave.Focus()
    End Sub
    ''' <summary>
    ''' The Tag holds a SendKeys string such as "{F1}" or "^(n)", handled by the form's own key
    ''' handling; the sub-register highlight is refreshed afterwards because those keys can change
    ''' it.
    ''' </summary>
    Private Sub ClickSuBottoniAlti(sender As Object, e As EventArgs)
        Dim bottone As Label
        bottone = sender
        SendKeys.SendWait(bottone.Tag)
        EvidenziaSottoCassa()
    End Sub
    Private Sub EvidenziaSottoCassa()
        Dim ColoreBase As Color
        ' The F5 label is never recoloured, so its colour serves as the neutral colour for
        ' resetting the three sub-register labels.
        ColoreBase = Me.FlowAlti.Controls("BottoniAlti_{f5}").BackColor
        FlowAlti.Controls("BottoniAlti_{f1}").BackColor = ColoreBase
        FlowAlti.Controls("BottoniAlti_{f2}").BackColor = ColoreBase
        FlowAlti.Controls("BottoniAlti_{f3}").BackColor = ColoreBase
        ' Only sub-registers 1 to 3 have labels; higher numbers leave all three unhighlighted.
        If Sottocassan <= 3 Then
            FlowAlti.Controls("BottoniAlti_{f" & Sottocassan & "}").BackColor = Color.LightBlue
        End If

    End Sub
    ''' <summary>
    ''' Keypad labels carry their key sequence in Tag; Send queues it asynchronously, unlike the
    ''' SendWait used by the other label handlers.
    ''' </summary>
    Private Sub btn_per_Click(sender As Object, e As EventArgs) Handles btn_n7.Click,
        btn_n8.Click, btn_n9.Click, btn_invio.Click, btn_canc.Click, btn_n6.Click, btn_n5.Click,
        btn_n4.Click, btn_n3.Click, btn_n2.Click, btn_n1.Click, btn_n0.Click,
        btn_punto.Click, btn_per.Click, btn_meno.Click, btn_piu.Click, btn_contante.Click
        Dim s As String
        s = sender.tag
        SendKeys.Send(s)
    End Sub

    Private Sub Moltiplicatore_Click(sender As Object, e As EventArgs) Handles Moltiplicatore.Click

    End Sub

    Private Sub Moltiplicatore_TextChanged(sender As Object, e As EventArgs) Handles Moltiplicatore.TextChanged
        ' Orange flags an active non-zero multiplier, yellow an empty or zero one.
        If CdblX(Moltiplicatore.Text) <> 0 Then
            Moltiplicatore.BackColor = Color.Orange
        Else
            Moltiplicatore.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripFitofarmaci.Click
        Dim fitosanitari As New frmFitosanitari
        fitosanitari.myform = Me
        fitosanitari.ShowDialog()
        fitosanitari.Dispose()
    End Sub

    Private Sub ToolStripMenuItem29_Click_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub panel_basso_Paint(sender As Object, e As PaintEventArgs) Handles panel_basso.Paint

    End Sub

    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        ' Uses a template named after the form from the filecampione folder under the application
        ' directory.
        Stampaxlsx(My.Application.Info.DirectoryPath & "\filecampione\" & Name & ".xlsx", Me, Nothing, "", False, "", True, 1, False)
    End Sub

    Private Sub TimerRitornaSuChiave_Tick(sender As Object, e As EventArgs) Handles TimerRitornaSuChiave.Tick
        ' Periodically pulls focus back to Chiave so typed or scanned input lands there.
        Chiave.Focus()
    End Sub

    Private Sub IvaInclusaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IvaInclusaToolStripMenuItem.Click
        If MsgBox("Sei sicuro di voler fare la conversione al costo iva inclusa?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Price becomes cost plus VAT rounded up to the cent: cost 1.234 at 22% gives 1.50548,
            ' times 100 is 150.548, ceiling 151, so 1.51; rows with no matching article or VAT
            ' code are left unchanged by the inner joins.
            Conn.Execute("update (vendite  inner join magazz on magazz.codice=vendite.codice) inner join tab_iva on tab_iva.codice=magazz.codiceiva set prezzo_unitario=ceil(magazz.costo*(1+tab_iva.aliquota/100)*100)/100 where  tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocaSSAN=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn))
            If FlagDaModificaArticoliDocumento Then
                AllineaFatturearticolidamodifica()
            End If
            RiempiGrigliaVendite()
            MsgBox("Operazione completata", MsgBoxStyle.Information)
        End If
    End Sub


    Private Sub IvaEsclusaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IvaEsclusaToolStripMenuItem.Click
        If MsgBox("Sei sicuro di voler fare la conversione al costo iva esclusa?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Sets the unit price to the bare article cost; rows whose code has no magazz match
            ' are left unchanged.
            Conn.Execute("update vendite inner join magazz on magazz.codice=vendite.codice set prezzo_unitario=magazz.costo where  tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocaSSAN=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn))
            If FlagDaModificaArticoliDocumento Then
                AllineaFatturearticolidamodifica()
            End If
            RiempiGrigliaVendite()
            MsgBox("Operazione completata", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub ToolStripMenuItem31_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem31.Click
        Dim fattore As Integer
        ' The Integer target rounds the entered value, e.g. 2.5 becomes 2 and 0.4 becomes 0, which
        ' cancels the operation below.
        fattore = CdblX(InputBox("Fattore di moltiplicazione"))
        If fattore <> 0 Then
            If MsgBox("Sei sicuro di voler procedere?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Conn.Execute("update vendite  set quantità=quantità * " & RValuta(fattore) & " where tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocaSSAN=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn))
                If FlagDaModificaArticoliDocumento Then
                    AllineaFatturearticolidamodifica()
                End If
                RiempiGrigliaVendite()
                MsgBox("Operazione completata", MsgBoxStyle.Information)

            End If
        End If
    End Sub
End Class
