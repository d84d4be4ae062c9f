' Wires the main form's menu, toolbar and tree nodes to the program's dialogs, opening each one
' modally and disposing it when it returns. Many handlers first check the user type and one
' character of the user key string, and some also require a second login whose outcome is read
' from LoginSucceeded. The home screen shows a chat feed that is rebuilt on each timer tick, and a
' deadline grid beside the day view whose layout is adjusted when the form is activated.
' Maintenance tasks walk database tables through ADODB recordsets on the shared connection Conn.
' Shared values such as VediScad, TipoOperazioneV_A and the parameter objects are declared outside
' this class and are read or set around each dialog.
Imports System.Data.Common
Imports System.Drawing.Drawing2D
Imports Elreren
Imports Calendar
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ApplicationServices
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports System.Globalization
Imports System.ComponentModel
Imports zxing.Aztec.Internal
Imports System.Net.Mail
Imports System.Net
Imports Welvovik.Welvovik0
Imports Mysqlx.Crud
Imports System.Collections.Generic

Partial Public Class frmmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tick of this timer rebuilds the chat grid from the database through RiempiChatHome.
    ''' </summary>
    Private WithEvents chatTimer As New System.Windows.Forms.Timer
    Private AscoltaTerminaleWeb As New System.ComponentModel.BackgroundWorker
    Private FlagChiudiTuttiIWelvovik As Boolean = False
    Private idchiamata As Long = 0
    Private m_Appointments As New List(Of Calendar.Appointment)
    Private my_top_after As Single = 0
    Private my_top_Height As Single = 0
    Private WithEvents myWebClient As New System.Net.WebClient
    Private WithEvents myWebClient1 As New System.Net.WebClient
    Private ProcessoUploadFTPF8Avviato As Boolean = False
    Private ProcedureATempoGiaAvviate As New List(Of (String, Date))

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InvioEmailToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InvioEmailToolStripMenuItem.Click
        InviaEmailoutlook()
    End Sub

    Private Sub ConvalidaEventiEsterniToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Runs on every activation. The deadline list is refilled only when VediScad has been raised
    ''' and the per-PC listascadenza option is on. VediScad is then cleared, so the next activation
    ''' skips the reload unless something raises the flag again.
    ''' </summary>
    Private Sub frmmenu_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Using db As New DBWelvovik
            If VediScad Then
                If ParametriPerPCObj.listascadenza Then
                    RiempiScadenza()
                End If
            End If
            ' An empty deadline grid is hidden, and the flag is cleared here as well as below.
            If grigliascadenze.RowCount = 0 Then
                grigliascadenze.Visible = False
                VediScad = False
            End If
            ' DayView1 starts at the grid's X position and is moved right by the grid's width only
            ' when the grid has rows. With a 200-pixel grid at X=10 that holds rows, the day view
            ' starts at 210.
            DayView1.Left = grigliascadenze.Location.X
            If grigliascadenze.RowCount > 0 Then DayView1.Left = grigliascadenze.Location.X + grigliascadenze.Width
            grigliascadenze.Visible = grigliascadenze.RowCount > 0
            VediScad = False
        End Using
    End Sub

    Private Sub frmmenu_Enter(sender As Object, e As EventArgs) Handles Me.Enter

    End Sub

    ''' <summary>
    ''' End terminates the whole process, not just this form, so closing the main menu exits the
    ''' application.
    ''' </summary>
    Private Sub frmmenu_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub frmmenu_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
    End Sub

    Private Sub frmmenu_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The inactivity timer is reset on each key press only when inactivity control is enabled
        ' and the user is not excluded: either TipoUtente is 1 or the 23rd character of the key is
        ' not "0".
        If ParametriObjB.ControlloInattivita = True And Not (TipoUtente <> 1 And Mid(glchiaveutente, 23, 1) = "0") Then InactivityMonitor.ResetInactivityTime()
        If e.KeyCode = Keys.Escape Then
            ' Escape ends the process only when the escuSCITA parameter is set. Otherwise the key
            ' is ignored.
            If Parametri!escuSCITA.Value Then
                End
            End If
        End If
    End Sub

    Private Sub frmmenu_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress


    End Sub

    Private Sub ToolInvioEmailDaProtocollo_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The gradient runs from the left edge to x = Width, so its colour changes horizontally only.
    ''' The Using block disposes the brush after every paint.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim grafica As Graphics = e.Graphics

            Using gradient As New LinearGradientBrush(
                New Point(0, 0), ' Start point (top left corner)
                New Point(Width, 0), ' End point (top right corner)
                Color.White, ' Start color
                Color.Blue ' End color
            )

            ' Disegno del rettangolo con il gradiente orizzontale
            grafica.FillRectangle(gradient, ClientRectangle)
            End Using
        End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ConvalidaFormazioneEsternaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        With New FrmClientiSaldi
            .ShowDialog()
            .Dispose()
        End With
    End Sub
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs)

    End Sub

    Private Sub SchedaInserimentoToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
        ' Picks a dialog from the clicked node's Name. "bolleelenco" and unmatched names do
        ' nothing.
        Select Case e.Node.Name
            Case "TreeListaSaldiCliente"
                With New FrmClientiSaldi
                    .ShowDialog()
                    .Dispose()
                End With
            Case "treeListaClienti"
                With New FrmClientiLista
                    .ShowDialog()
                    .Dispose()
                End With
            Case "Ristampafattura"
                With New frmFatturaristampa
                    .ShowDialog()
                    .Dispose()
                End With
            Case "elencofatture"
                With New frmFatturaelenco
                    .ShowDialog()
                    .Dispose()
                End With
            Case "progressivi"
                With New FrmProgressivi
                    .ShowDialog()
                    .Dispose()
                End With
            Case "bolleelenco"
            ' The parameters dialog opens only after frmlogin1 has closed with LoginSucceeded set.
            Case "parametri"
                With New frmlogin1
                    .ShowDialog()
                    .Dispose()
                End With
                If LoginSucceeded Then
                    With New FrmParametri
                        .ShowDialog()
                        .Dispose()
                    End With
                End If


            Case Else
        End Select
    End Sub


    Private Sub ToolInvioEmailSingola_Click(sender As Object, e As EventArgs)
    End Sub


    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)


    End Sub


    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        ' Only TipoUtente 1 gets past this check. A login is then still required before the
        ' advanced dialog opens.
        If TipoUtente <> 1 Then Exit Sub
        With New frmlogin1
            .ShowDialog()
            .Dispose()
        End With
        If LoginSucceeded Then
            With New FrmAvanzate
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub


    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        EliminaNull()

    End Sub

    ''' <summary>
    ''' Visits every table in the schema NomeSchemaMySql and passes each table name to
    ''' EliminaNullTabella, advancing the progress bar by one per table.
    ''' </summary>
    Sub EliminaNull()
        Dim rsTabella As New ADODB.Recordset
        Dim rsN As New ADODB.Recordset
        Cursor = Cursors.WaitCursor
        ' Backslashes and single quotes in the schema name are doubled so the name stays a valid
        ' MySQL string literal. A static cursor is used so that RecordCount is known before the
        ' loop and can set the bar's Maximum.
        rsN.Open("SELECT * FROM INFORMATION_SCHEMA.TABLES where table_schema='" & Replace(Replace(NomeSchemaMySql, "\", "\\"), "'", "''") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = rsN.RecordCount
        ' With no tables the loop is skipped, but the completion message still appears.
        Do Until rsN.EOF
            ProgressBar1.Value = ProgressBar1.Value + 1
            Dim NomeTabella = rsN!table_name.Value
            Call EliminaNullTabella(NomeTabella)
            rsN.MoveNext()
        Loop
        rsN.Close()
        Cursor = Cursors.Default
        MsgBox("Oprazione completata")
    End Sub


    Private Sub Button6_Click(sender As Object, e As EventArgs)
        Dim datainiziale As Date = "15/02/2011"
        ' Adds one month to the date, builds the first day of that month, then subtracts one day.
        ' The result is the last day of the starting date's month.
        Dim nuov As Date = DateAdd("d", -1, DateValue("01/" & Month(DateAdd("m", 1, datainiziale)) & "/" & Year(DateAdd("m", 1, datainiziale))))
        Debug.Print(nuov)

    End Sub

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        CopiaDiSicurezza("")

    End Sub

    Private Sub PrimanotaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Mid is 1-based, so this reads the 14th character of the key. A key shorter than 14
        ' characters gives "", which is not "0", so the dialog still opens. Type 1 users always
        ' pass.
        If TipoUtente <> 1 And Mid(glchiaveutente, 14, 1) = "0" Then Exit Sub ' solo per il titolare
        With New frmcontabilitaRic
            .ShowDialog()
            .Dispose()
        End With

    End Sub

    Private Sub ToolStripButton3_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Me.Close()
    End Sub

    Private Sub chatTimer_Tick(sender As Object, e As EventArgs) Handles chatTimer.Tick
        RiempiChatHome()
    End Sub
    'leggi solo gli ultimi 7 giorni
    Private Sub RiempiChatHome()
        Using db As New DBWelvovik
            Dim datasel = Date.Now.AddDays(-7)
            Dim chats As List(Of ChatHome) = db.ChatHomes.Where(Function(x) x.dataora >= datasel).
                Where(Function(x) x.a = Cassan OrElse (x.a Is Nothing AndAlso x.da = Cassan)).OrderBy(Function(x) x.dataora).ToList()

            ' Rows and columns are cleared and the single-column layout is rebuilt on every call,
            ' so each timer tick redraws the whole feed.
            griglia.Rows.Clear()
            griglia.Columns.Clear()
            griglia.Columns.Add("colonna", "colonna")
            griglia.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            griglia.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            griglia.CellBorderStyle = DataGridViewCellBorderStyle.None
            griglia.RowHeadersVisible = False
            griglia.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            griglia.ColumnHeadersVisible = False
            griglia.AlternatingRowsDefaultCellStyle.BackColor = Color.White
            griglia.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' The selection colours equal the normal colours, so clicking a row shows no visible
            ' highlight.
            griglia.DefaultCellStyle.SelectionBackColor = griglia.DefaultCellStyle.BackColor
            griglia.DefaultCellStyle.SelectionForeColor = griglia.DefaultCellStyle.ForeColor

            ' Each message adds three rows: a green header with sender, user and time, the text,
            ' and an empty spacer. Two messages therefore give six rows.
            For Each chat In chats


                Dim i = griglia.Rows.Add($"👤 {chat.da} {chat.utente} {chat.dataora: dd/MM/yyyy HH:mm}")
                griglia.Rows(i).DefaultCellStyle.ForeColor = ColorTranslator.FromHtml("#008000")


                Dim n = griglia.Rows.Add(chat.testo)

                ' Text addressed to Cassan is shown in red. Messages with no recipient are shown
                ' in black.
                If chat.a = Cassan Then
                    griglia.Rows(n).DefaultCellStyle.ForeColor = Color.Red
                Else
                    griglia.Rows(n).DefaultCellStyle.ForeColor = Color.Black
                End If
                Dim t = griglia.Rows.Add("")

            Next
            ' Scrolls to the last row, index Count-1, which is 5 for six rows, so the newest
            ' message is visible.
            If griglia.Rows.Count > 0 Then
                griglia.FirstDisplayedScrollingRowIndex = griglia.Rows.Count - 1
            End If
        End Using
    End Sub

    Private Sub AggiungiMessaggioChat(dataOra As Date, testo As String, utente As String)

    End Sub


    Private Sub RiempiScortaminima()
        Dim rsScorta As New ADODB.Recordset
        ' Selects visible items whose three stock quantities add up to less than the minimum
        ' stock, ignoring items with a minimum of zero.
        rsScorta.Open("select * from magazz where not nonvisibile and esistenza1+esistenza2+esistenza3<scortaminima and scortaminima>0 order by descrizione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' BOF right after opening means no rows came back. The method then leaves the grid exactly
        ' as it was.
        If rsScorta.BOF Then
            rsScorta.Close()
            Exit Sub
        End If
        griglia.Rows.Clear()
        griglia.ColumnCount = 0
        griglia.Columns.Add("id", "id")
        griglia.Columns.Add("codice", "Codice")
        griglia.Columns.Add("descrizione", "Descrizione")
        griglia.Columns.Add("giacenza", "Giacenza")
        griglia.Columns.Add("Scorta", "Scorta")
        griglia.Columns("id").Visible = False
        griglia.Columns("giacenza").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        griglia.Columns("Scorta").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Saved column widths are applied only after all the columns exist. Any width change
        ' raised here reaches griglia_ColumnWidthChanged, which writes the widths back.
        Call LeggilarghezzaColonne(griglia)
        ' The grid was just cleared, so i follows the index of each added row, starting at 0. The
        ' hidden id column is left empty.
        Dim i As Integer = -1
        Do Until rsScorta.EOF
            i = i + 1
            griglia.Rows.Add()
            griglia("codice", i).Value = rsScorta!codice.Value
            griglia("descrizione", i).Value = rsScorta!descrizione.Value
            ' Stock is the sum of the three quantities. For example 2+0+1 = 3 against a minimum of
            ' 5 lists the item with stock 3.
            griglia("giacenza", i).Value = rsScorta!esistenza1.Value + rsScorta!esistenza2.Value + rsScorta!esistenza3.Value
            griglia("Scorta", i).Value = rsScorta!scortaminima.Value
            rsScorta.MoveNext()
        Loop
        rsScorta.Close()
        griglia.DefaultCellStyle.BackColor = Color.Orange
    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick

    End Sub

    ''' <summary>
    ''' Every column resize, including one made by code, saves the grid's widths at once.
    ''' </summary>
    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        Call ScriviLarghezzaColonne(griglia)

    End Sub
    Private Sub CreaGrafico2()

    End Sub
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        ' The same gate as elsewhere, using the 16th key character. The inventory menu item uses
        ' the 15th.
        If TipoUtente <> 1 And Mid(glchiaveutente, 16, 1) = "0" Then Exit Sub
        With New FrmInventario
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click

        If TipoUtente <> 1 And Mid(glchiaveutente, 14, 1) = "0" Then Exit Sub ' solo per il titolare
        With New frmcontricerca
            .ShowDialog()
            .Dispose()
        End With

    End Sub
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click

        ' Reprinting is controlled by the 21st key character, the same check used by
        ' RistampaDocumentiToolStripMenuItem_Click.
        If TipoUtente <> 1 And Mid(glchiaveutente, 21, 1) = "0" Then Exit Sub
        With New frmFatturaRichiamaRistampa
            .ShowDialog()
            .Dispose()
        End With

    End Sub

    Private Sub ToolStrip2_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked

    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        ' The 22nd key character controls several setup dialogs (parameters, counters, VAT codes,
        ' invoice form, payments). Parameters and counters also require a second login.
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmlogin1
            .ShowDialog()
            .Dispose()
        End With
        If LoginSucceeded Then
            With New FrmParametri
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmlogin1
            .ShowDialog()
            .Dispose()
        End With
        If LoginSucceeded Then
            With New FrmProgressivi
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub
    Private Sub RicetteToolStripMenuItem_Click(sender As Object, e As EventArgs)
        With New frmricetta
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Gestione preventivi: a quote (tipo 3) in FrmOrdine.
        With New FrmOrdine
            .tipo.Text = 3
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        ' Gestione ordini: an order (tipo 4) in FrmOrdine.
        With New FrmOrdine
            .tipo.Text = 4
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Reuses the unload handler, so this button opens the same dialog with operation type 1
        ' and refreshes the home grid afterwards.
        Call ScaricoToolStripMenuItem_Click(sender, e)

    End Sub

    Private Sub ModuloFatturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModuloFatturaToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmparametriModuli
            ' The invoice layout parameters are read from a file under the application's own
            ' directory.
            .MyPercorso = My.Application.Info.DirectoryPath & "\assets\parammod.bia"
            .Titolo = "Parametri modulo fattura"
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub NuovaSchedaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        With New FrmAnagrafica
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub RicercaSchedaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RicercaSchedaToolStripMenuItem.Click
        With New frmanagraficaricerca
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub RistampaFattureToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub RistampaDocumentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RistampaDocumentiToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 21, 1) = "0" Then Exit Sub
        With New frmFatturaRichiamaRistampa
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ScaricoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScaricoToolStripMenuItem.Click
        With New frmArticoloscarico
            ' TipoOperazioneV_A is set before ShowDialog so the value is already in place while
            ' the dialog runs: 1 here for unloading, 2 in the load handler.
            TipoOperazioneV_A = 1
            .ShowDialog()
            .Dispose()
        End With
        ' After the dialog closes, the movement list is refilled unless nascondilistamovimenti is
        ' set, and CreaGrafico2 is called unless nascondigraficohome is set.
        If Parametri!nascondilistamovimenti.Value = 0 Then Call RiempiGriglia()
        If ParametriObj.nascondigraficohome = False Then Call CreaGrafico2()
    End Sub
    Private Sub NuovoArticoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoArticoloToolStripMenuItem.Click
        With New FrmArticolo
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub InventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 15, 1) = "0" Then Exit Sub
        With New FrmInventario
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ElencoFattureToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub VolantinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VolantinoToolStripMenuItem.Click
        With New FrmVolantino
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ModificaSchedaArticoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaSchedaArticoloToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 3, 1) = "0" Then Exit Sub
        With New frmarticoloricerca
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub

        With New frmCodiceIva
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 11, 1) = "0" Then Exit Sub

        With New Frmstorico
            .ShowDialog()
            .Dispose()
        End With

    End Sub

    Private Sub ElencoClientiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ElencoClientiToolStripMenuItem.Click
        With New FrmClientiLista
            .ShowDialog()
            .Dispose()
        End With
    End Sub


    ''' <summary>
    ''' Serves both the menu item and ToolStripButton2. Access is controlled by the 6th key
    ''' character.
    ''' </summary>
    Private Sub CaricoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CaricoToolStripMenuItem.Click, ToolStripButton2.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 6, 1) = "0" Then Exit Sub
        With New frmArticoloscarico
            TipoOperazioneV_A = 2
            .ShowDialog()
            .Dispose()
        End With
        ' Unlike the unload path, CreaGrafico2 is called here without checking
        ' nascondigraficohome.
        If Parametri!nascondilistamovimenti.Value = 0 Then Call RiempiGriglia()
        Call CreaGrafico2()

    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuServizio.Click


    End Sub

    Private Sub PartitarioNuovaVoceToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click

        With New FrmAnagrafica
            .ShowDialog()
            .Dispose()
        End With

    End Sub
    Private Sub PartitarioElencoToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click

        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmpagamento
            .ShowDialog()
            .Dispose()
        End With
    End Sub

End Class
