''' <summary>
''' A Windows form for entering and reviewing one person's attendance hours for a chosen month and
''' year. Changing the person (idanagrafica), month (Mese) or year (anno) runs Riempigriglia.
''' Riempigriglia computes expected working hours, builds the datario grid with one row per day and
''' one column per attendance type from presenzetipo, and fills it with the month's presenze rows.
''' It then calls Riempigrigliariepilogo, which queries monthly and yearly totals per type and sums
''' datario. Editing a datario cell writes one presenze row and refreshes only the summaries. Typing
''' an id copies a presenze record into same-named controls, and PrintPage draws a one-page sheet
''' from the form's controls.
''' </summary>
Public Class frmpreenzedipendenti
    ''' <summary>
    ''' Set to True by the close-without-saving and delete handlers just before they close the form.
    ''' </summary>
    Private FlagNonSalvare As Boolean = False
    ''' <summary>
    ''' Table name spliced into the load query in id_TextChanged and the delete in Button2_Click_1.
    ''' </summary>
    Private MyTabella As String = "presenze"

    Private Sub BtnSalva_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        FlagNonSalvare = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Draws a single page in four blocks: a recipient box at the top right, a centred title band
    ''' at y=200, a 1.5x scaled copy of each top-level control's rectangle and text, and a signature
    ''' box resting on the bottom margin.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Static pz As Short = 0

        Dim rettangoloBordo As Rectangle
        Dim rettabordo As RectangleF
        Dim dimensionebordo As SizeF

        Dim pentrata As Integer
        Dim pdentata As Integer

        Dim DescrizioneNormale As System.Drawing.Font
        Dim altezzariga_effettiva As Short

        ' Static, so it keeps its value between PrintPage calls; it is reset to -1 at the end of
        ' every page.
        Static MyRowIndex As Short = -1
        Dim MyLeft As Integer
        Dim MyTop As Integer
        Dim myimage As Image
        Dim myloc As Point
        Dim AltezzaRigaDescrizione As Short
        Dim h As Short


        MyLeft = 10
        MyTop = 10
        DescrizioneNormale = New System.Drawing.Font(Me.Font.FontFamily, 12, System.Drawing.FontStyle.Regular)
        ' Row step is the font height plus 3 pixels, used to advance altezzariga_effettiva.
        AltezzaRigaDescrizione = DescrizioneNormale.Height + 3
        altezzariga_effettiva = 0

        altezzariga_effettiva = MyTop
        ' FromFile throws when logo.bmp is not in the working directory, so the page cannot be
        ' drawn without that file; the image is released at once.
        myimage = Image.FromFile("logo.bmp")
        myimage.Dispose()
        myloc = New Point(0, 0)
        Dim xx As String
        xx = ""
        h = MyLeft
        Dim FormatoStringa As New StringFormat(StringFormatFlags.LineLimit)
        Dim RecDestinatario As New ADODB.Recordset
        ' The recipient is the clienti row whose id equals the numeric value of idanagrafica; when
        ' no row matches, BOF is true and the block holds only "Spett.".
        RecDestinatario.Open("select * from clienti where id=" & CdblX(idanagrafica.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        xx = "Spett."

        If Not RecDestinatario.BOF Then
            xx = xx & RecDestinatario.Fields("nominativo").Value
            xx = xx & ControlChars.NewLine
            xx = xx & RecDestinatario.Fields("indirizzo").Value
            xx = xx & ControlChars.NewLine
            xx = xx & RecDestinatario.Fields("Citta").Value
        End If
        RecDestinatario.Close()
        DescrizioneNormale = New System.Drawing.Font("Verdana", 12, System.Drawing.FontStyle.Regular)
        ' MeasureString counts the three lines of name, address and city, so the box height grows
        ' with them; the width is fixed at 300 from x=500, y=100, and with LineLimit only whole
        ' lines that fit are drawn.
        dimensionebordo = e.Graphics.MeasureString(xx, DescrizioneNormale)
        rettabordo = New RectangleF(500, 100, 300, dimensionebordo.Height)
        rettangoloBordo = New Rectangle(rettabordo.X, rettabordo.Y, rettabordo.Width, rettabordo.Height)
        FormatoStringa.Alignment = StringAlignment.Near
        e.Graphics.DrawRectangle(Pens.Black, rettangoloBordo)
        e.Graphics.DrawString(xx, DescrizioneNormale, Brushes.Black, rettabordo, FormatoStringa)

        altezzariga_effettiva = 200

        xx = "Presenze personale "
        dimensionebordo = e.Graphics.MeasureString(xx, DescrizioneNormale)
        ' The title band starts at the left offset of 10 and spans the margin width plus 150,
        ' centred text inside.
        rettabordo = New RectangleF(MyLeft, altezzariga_effettiva, e.MarginBounds.Width + 150, dimensionebordo.Height)
        rettangoloBordo = New Rectangle(rettabordo.X, rettabordo.Y, rettabordo.Width, rettabordo.Height)
        FormatoStringa.Alignment = StringAlignment.Center
        DescrizioneNormale = New System.Drawing.Font("Verdana", 14, System.Drawing.FontStyle.Bold)
        e.Graphics.DrawRectangle(Pens.Black, rettangoloBordo)
        e.Graphics.DrawString(xx, DescrizioneNormale, Brushes.Black, rettabordo, FormatoStringa)
        altezzariga_effettiva = CShort(altezzariga_effettiva + AltezzaRigaDescrizione)


        altezzariga_effettiva = CShort(altezzariga_effettiva + AltezzaRigaDescrizione)
        ' Each control is mapped to paper as (10 + X*1.5, 230 + Y*1.5) with its size scaled by
        ' 1.5; a control at (20,40) sized 100x20 prints at (40,290) sized 150x30.
        pentrata = MyLeft
        pdentata = 230
        Dim perc As Double
        perc = 1.5
        DescrizioneNormale = New System.Drawing.Font("Verdana", 12, System.Drawing.FontStyle.Regular)
        ' Only the form's direct children are visited, so a container prints as one rectangle with
        ' its own Text and its inner controls are not drawn.
        For Each c As Control In Me.Controls
            xx = c.Text


            rettabordo = New RectangleF(pentrata + c.Location.X * perc, pdentata + c.Location.Y * perc, c.Size.Width * perc, c.Size.Height * perc)
            rettangoloBordo = New Rectangle(rettabordo.X, rettabordo.Y, rettabordo.Width, rettabordo.Height)
            FormatoStringa.Alignment = StringAlignment.Near
            If TypeOf (c) Is Label Then


            End If

            e.Graphics.DrawRectangle(Pens.Black, rettangoloBordo)
            e.Graphics.DrawString(xx, DescrizioneNormale, Brushes.Black, rettabordo, FormatoStringa)

        Next
        DescrizioneNormale.Dispose()


        altezzariga_effettiva = CShort(altezzariga_effettiva + AltezzaRigaDescrizione)
        altezzariga_effettiva = CShort(altezzariga_effettiva + AltezzaRigaDescrizione)

        xx = "Firma del cliente" + ControlChars.NewLine
        xx = xx & ControlChars.NewLine
        xx = xx & ControlChars.NewLine

        DescrizioneNormale = New System.Drawing.Font("Verdana", 12, System.Drawing.FontStyle.Regular)
        dimensionebordo = e.Graphics.MeasureString(xx, DescrizioneNormale)
        ' The top is placed at MarginBounds.Bottom minus the measured height, so the box's lower
        ' edge sits on the bottom margin; the two trailing blank lines leave room to sign.
        rettabordo = New RectangleF(500, CSng(e.MarginBounds.Bottom - dimensionebordo.Height), 300, dimensionebordo.Height)
        rettangoloBordo = New Rectangle(rettabordo.X, rettabordo.Y, rettabordo.Width, rettabordo.Height)
        FormatoStringa.Alignment = StringAlignment.Near
        e.Graphics.DrawRectangle(Pens.Black, rettangoloBordo)
        e.Graphics.DrawString(xx, DescrizioneNormale, Brushes.Black, rettabordo, FormatoStringa)

        ' Ends the job after this page, and resetting the static index lets the next print start
        ' from scratch.
        e.HasMorePages = False
        MyRowIndex = -1

    End Sub
    Private Sub IdCliente_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Fills ClienteDescrizione with name, address and city joined by spaces from the clienti row
    ''' matching idanagrafica; with no match the text is left unchanged.
    ''' </summary>
    Private Sub IdCliente_TextChanged(sender As Object, e As EventArgs)

        Dim mmrec As New ADODB.Recordset
        mmrec.Open("select * from clienti where id=" & mylibreria.CdblX(idanagrafica.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not mmrec.BOF Then
            ClienteDescrizione.Text = mmrec.Fields("nominativo").Value & " " & mmrec.Fields("indirizzo").Value & " " & mmrec.Fields("citta").Value
        End If
        mmrec.Close()
    End Sub

    ''' <summary>
    ''' Loads the presenze row with this id and copies each column into the control whose Name
    ''' equals the column name; an id whose Val is 0 (empty or non-numeric) exits before any query.
    ''' </summary>
    Private Sub id_TextChanged(sender As Object, e As EventArgs) Handles id.TextChanged

        If Val(id.Text) = 0 Then Exit Sub
        Dim rs As New ADODB.Recordset
        Dim rsGenericCampi As ADODB.Field
        Dim ControllerCercaNomeCampo As System.Windows.Forms.Control
        Dim nomecampo As String
        Dim nomecontrollo As String
        Dim estengoControllo As System.Windows.Forms.Control
        Dim mioSql As String
        Dim RecTurbo As New ADODB.Recordset
        mioSql = "select * from " & MyTabella & " where id=" & mylibreria.CdblX(id.Text)
        rs.Open(mioSql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rs.BOF Then
            For Each rsGenericCampi In rs.Fields


                ' Both names are uppercased, so column "Note" matches a control named "note".
                nomecampo = UCase(rsGenericCampi.Name)
                For Each ControllerCercaNomeCampo In Me.Controls
                    nomecontrollo = UCase(ControllerCercaNomeCampo.Name)
                    If nomecampo = nomecontrollo Then
                        'se il controllo è trovato 
                        estengoControllo = ControllerCercaNomeCampo

                        ' Fields of type code 1 are shown as 1 when their NullotoVuoto value
                        ' evaluates as True in IIf, otherwise 0.
                        If rsGenericCampi.Type = 1 Then
                            estengoControllo.Text = IIf(NullotoVuoto(rsGenericCampi.Value), 1, 0)
                        ElseIf rsGenericCampi.Type = ADODB.DataTypeEnum.adBoolean Then
                            'checkbox
                            Dim mychk As CheckBox
                            ' A boolean column requires the matched control to be a CheckBox; the
                            ' field value is assigned to Checked.
                            mychk = estengoControllo
                            mychk.Checked = rsGenericCampi.Value
                        Else
                            ' Every other type is written as text with trailing spaces removed,
                            ' Null first passed through NullotoVuoto.
                            estengoControllo.Text = RTrim(NullotoVuoto(rsGenericCampi.Value))
                        End If
                        ' Only the first top-level control with a matching name receives this
                        ' field.
                        Exit For
                    ElseIf ControllerCercaNomeCampo.HasChildren Then

                        Dim MyCtrl As System.Windows.Forms.Control

                        For Each MyCtrl In ControllerCercaNomeCampo.Controls


                            nomecontrollo = UCase(MyCtrl.Name)

                            If nomecampo = nomecontrollo Then
                                'se il controllo è trovato 
                                estengoControllo = MyCtrl

                                If rsGenericCampi.Type = 1 Then
                                    estengoControllo.Text = IIf(NullotoVuoto(rsGenericCampi.Value), 1, 0)
                                ElseIf rsGenericCampi.Type = ADODB.DataTypeEnum.adBoolean Then
                                    'checkbox
                                    Dim mychk As CheckBox
                                    mychk = estengoControllo
                                    mychk.Checked = rsGenericCampi.Value
                                Else
                                    estengoControllo.Text = RTrim(NullotoVuoto(rsGenericCampi.Value))
                                End If
                                ' Leaves only the child loop, so the outer search goes on through
                                ' the remaining top-level controls for the same field.
                                Exit For
                            End If
                        Next


                    End If
                Next


            Next
        End If
    End Sub


    ''' <summary>
    ''' The anteprima parameter chooses a maximised preview or direct printing; any exception raised
    ''' here ends in a critical message box.
    ''' </summary>
    Private Sub BtnStampaScheda_Click(sender As Object, e As EventArgs)
        Try
            If Parametri.Fields("anteprima").Value Then

                PrintPreviewDialog1.Document = PrintDocument1
                PrintPreviewDialog1.WindowState = FormWindowState.Maximized
                PrintPreviewDialog1.ShowDialog()
            Else
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MsgBox("Impossibile stamparerred while trying to load the  ", MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Recursively empties every TextBox and TestoG inside Container and inside all nested
    ''' containers.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Control)
        Dim ccp As Control
        For Each ccp In Container.Controls
            If TypeOf ccp Is TextBox Or TypeOf ccp Is TestoG Then
                ccp.Text = ""
            End If
            ' = binds tighter than Not, so this reads Not (HasChildren = False) and recurses
            ' exactly when the control has children.
            If Not ccp.HasChildren = False Then
                puliscicampi(ccp)
            End If
        Next
    End Sub

    Private Sub frmpreenzedipendenti_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

    End Sub

    ''' <summary>
    ''' Saves the promemoria text under the key "promemoria"; Load reads it back with
    ''' LeggiValoredefault, so the note persists between sessions.
    ''' </summary>
    Private Sub frmClientiOp4_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Call ScriviValoredefault("promemoria", promemoria.Text, 0)
    End Sub
    Private GiaVenuto As Boolean = False
    ''' <summary>
    ''' Restores the note, defaults an empty year from a parameter field, then builds the grids for
    ''' the current person, month and year.
    ''' </summary>
    Private Sub frmClientiOp4_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        GiaVenuto = False
        promemoria.Text = LeggiValoredefault("promemoria", 0)

        ' The constructor already puts the current year in anno, so this default applies only if
        ' anno is empty at Load.
        If anno.Text = "" Then anno.Text = Parametri.Fields("prezzooradipendente").Value
        Riempigriglia()

    End Sub

    ''' <summary>
    ''' Rebuilds two summary grids of hours per attendance type for the selected person, one for the
    ''' month and one for the whole year, each ending with a blank row and a Totale row. It then
    ''' totals every hour cell of datario into the totale box, so datario must already be filled.
    ''' </summary>
    Private Sub Riempigrigliariepilogo()
        Dim DataRiferimento As Date
        Dim PrimoGiorno As Date
        Dim UltimoGiorno As Date
        Dim TotaleOre As Single = 0
        DataRiferimento = DateSerial(CInt(CdblX(anno.Text)), CInt(CdblX(Mese.Text)), 1)
        PrimoGiorno = DateSerial(DataRiferimento.Year, DataRiferimento.Month, 1)
        UltimoGiorno = DateAdd("d", -1, DateAdd("m", 1, PrimoGiorno))
        Dim NumeroGiorni As Long = DateDiff("d", PrimoGiorno, UltimoGiorno) + 1

        With grigliariepilogo
            ' Zeroing rows and columns drops the previous layout before the two columns are added
            ' again.
            .RowCount = 0
            .ColumnCount = 0
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("totale ore", "Totale ore")
            .Columns("totale ore").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Dim RecMese As New ADODB.Recordset
            Dim SqlMese As String = ""
            ' "where true" lets every filter be appended with " and "; hours are cast to integers,
            ' summed per type and ordered by type id.
            SqlMese = "select presenzetipo.id,descrizione,sum(cast(ore as signed)) as t  from presenze inner join presenzetipo on presenze.idpresenzetipo=presenzetipo.id  where true "
            SqlMese = SqlMese & " and not ore is null"
            SqlMese = SqlMese & " and idanagrafica=" & CdblX(idanagrafica.Text)
            SqlMese = SqlMese & " and month(data)=" & CdblX(Mese.Text)
            SqlMese = SqlMese & " and year(data)=" & CdblX(anno.Text)
            SqlMese = SqlMese & " group by presenzetipo.id,descrizione "
            SqlMese = SqlMese & " order by presenzetipo.id"
            RecMese.Open(SqlMese, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            TotaleOre = 0
            Do While Not RecMese.EOF
                .Rows.Add()
                .Item(0, .RowCount - 1).Value = RecMese.Fields("descrizione").Value
                .Item(1, .RowCount - 1).Value = NullotoVuoto(RecMese.Fields("t").Value)
                ' Each group's sum feeds the running total shown in the Totale row.
                TotaleOre = TotaleOre + RecMese.Fields("t").Value
                RecMese.MoveNext()
            Loop
            RecMese.Close()
            ' The first added row stays empty as a spacer and the second receives the total; types
            ' with 10 and 6 hours give rows 10, 6, blank, Totale 16.
            .Rows.Add()
            .Rows.Add()
            .Item(0, .RowCount - 1).Value = "Totale"
            .Item(1, .RowCount - 1).Value = TotaleOre
        End With

        ' Same layout as the monthly grid, but the query drops the month filter and covers the
        ' whole year.
        With grigliaannuale
            .RowCount = 0
            .ColumnCount = 0
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("totale ore", "Totale ore")
            .Columns("totale ore").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Dim RecAnno As New ADODB.Recordset
            Dim SqlAnno As String = ""
            SqlAnno = "select presenzetipo.id,descrizione,sum(cast(ore as signed)) as t  from presenze inner join presenzetipo on presenze.idpresenzetipo=presenzetipo.id  where true "
            SqlAnno = SqlAnno & " and not ore is null"
            SqlAnno = SqlAnno & " and idanagrafica=" & CdblX(idanagrafica.Text)
            SqlAnno = SqlAnno & " and year(data)=" & CdblX(anno.Text)
            SqlAnno = SqlAnno & " group by presenzetipo.id,descrizione "
            SqlAnno = SqlAnno & " order by presenzetipo.id"
            RecAnno.Open(SqlAnno, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            TotaleOre = 0
            Do While Not RecAnno.EOF
                .Rows.Add()
                .Item(0, .RowCount - 1).Value = RecAnno.Fields("descrizione").Value
                .Item(1, .RowCount - 1).Value = NullotoVuoto(RecAnno.Fields("t").Value)
                TotaleOre = TotaleOre + RecAnno.Fields("t").Value
                RecAnno.MoveNext()
            Loop
            RecAnno.Close()
            .Rows.Add()
            .Rows.Add()
            .Item(0, .RowCount - 1).Value = "Totale"
            .Item(1, .RowCount - 1).Value = TotaleOre
        End With

        TotaleOre = 0
        ' Starts at column 1, skipping the date column, and adds every remaining cell through
        ' CdblX.
        For riga As Integer = 0 To datario.RowCount - 1
            For colonna As Integer = 1 To datario.ColumnCount - 1
                TotaleOre = TotaleOre + CdblX(datario.Rows(riga).Cells(colonna).Value)
            Next
        Next
        totale.Text = TotaleOre
    End Sub

    ''' <summary>
    ''' Computes expected hours as weekdays times 8 for the month and the year, rebuilds datario
    ''' with one row per day and one column per attendance type, fills the saved hours, restores
    ''' column widths, then refreshes the summaries.
    ''' </summary>
    Private Sub Riempigriglia()
        Dim rec As New ADODB.Recordset
        Dim Festivita As New List(Of String)
        Dim DataRiferimento As Date = DateSerial(CInt(CdblX(anno.Text)), CInt(CdblX(Mese.Text)), 1)
        Dim PrimoGiorno As Date = DateSerial(DataRiferimento.Year, DataRiferimento.Month, 1)
        ' Last day is the first of the next month minus one day; for February 2024 that is 29
        ' February, giving 29 days.
        Dim UltimoGiorno As Date = DateAdd("d", -1, DateAdd("m", 1, PrimoGiorno))
        Dim NumeroGiorni As Long = DateDiff("d", PrimoGiorno, UltimoGiorno) + 1
        Dim GiorniLavorativiMese As Integer = 0
        Dim GiorniLavorativiAnno As Integer
        Dim RecPresenze As ADODB.Recordset
        Dim giorno As String

        For indice As Integer = 0 To NumeroGiorni - 1
            ' The date is held as a string in the current culture and converted back by Weekday.
            giorno = DateSerial(CInt(CdblX(anno.Text)), CInt(CdblX(Mese.Text)), indice + 1)
            GiorniLavorativiMese = GiorniLavorativiMese + 1
            ' Weekday counts from Sunday, so 7 is Saturday and 1 is Sunday; a 30-day month
            ' starting on Monday keeps 22 days and shows 176 hours.
            If Weekday(giorno) = 7 Then GiorniLavorativiMese = GiorniLavorativiMese - 1
            If Weekday(giorno) = 1 Then GiorniLavorativiMese = GiorniLavorativiMese - 1
        Next
        totalemese.Text = GiorniLavorativiMese * 8

        DataRiferimento = DateSerial(CInt(CdblX(anno.Text)), CInt(CdblX(Mese.Text)), 1)
        PrimoGiorno = DateSerial(DataRiferimento.Year, 1, 1)
        UltimoGiorno = DateSerial(DataRiferimento.Year, 12, 31)
        ' 365 or 366 depending on the year.
        NumeroGiorni = DateDiff("d", PrimoGiorno, UltimoGiorno) + 1
        GiorniLavorativiAnno = 0
        For indice As Integer = 0 To NumeroGiorni - 1
            ' DateSerial rolls days past the month's end forward, so day 32 of January becomes 1
            ' February and the loop walks the whole year.
            giorno = DateSerial(CInt(CdblX(anno.Text)), 1, indice + 1)
            GiorniLavorativiAnno = GiorniLavorativiAnno + 1
            If Weekday(giorno) = 7 Then GiorniLavorativiAnno = GiorniLavorativiAnno - 1
            If Weekday(giorno) = 1 Then GiorniLavorativiAnno = GiorniLavorativiAnno - 1
        Next
        totaleanno.Text = GiorniLavorativiAnno * 8

        DataRiferimento = DateSerial(CInt(CdblX(anno.Text)), CInt(CdblX(Mese.Text)), 1)
        PrimoGiorno = DateSerial(DataRiferimento.Year, DataRiferimento.Month, 1)
        UltimoGiorno = DateAdd("d", -1, DateAdd("m", 1, PrimoGiorno))
        NumeroGiorni = DateDiff("d", PrimoGiorno, UltimoGiorno) + 1

        ' Rows and columns are both dropped so the type columns are rebuilt from presenzetipo each
        ' time, picking up added or removed types.
        datario.Rows.Clear()
        datario.RowCount = 0
        datario.ColumnCount = 0
        datario.Columns.Add("data", "Data")
        datario.Columns.Add("sett", "")
        datario.Columns("data").Width = 50
        datario.Columns("sett").Width = 50
        ' Freezing "sett" also freezes every column to its left, so the date and weekday stay
        ' visible when scrolling across type columns.
        datario.Columns("sett").Frozen = True
        datario.AlternatingRowsDefaultCellStyle.BackColor = Nothing
        datario.Columns("data").DefaultCellStyle.BackColor = Color.Aquamarine
        datario.Columns("sett").DefaultCellStyle.BackColor = Color.Aquamarine
        datario.Columns("data").ReadOnly = True
        datario.Columns("sett").ReadOnly = True

        For indice As Integer = 0 To NumeroGiorni - 1
            datario.Rows.Add()
            Dim giornoCorrente As String = DateSerial(CInt(CdblX(anno.Text)), CInt(CdblX(Mese.Text)), indice + 1)
            datario.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            datario.Rows(indice).Cells("data").Value = giornoCorrente
            ' Weekday minus 1 indexes giornosettimanaStringa from 0 for Sunday to 6 for Saturday.
            datario.Rows(indice).Cells("sett").Value = giornosettimanaStringa(Weekday(giornoCorrente) - 1)
            If Festivita.Contains(giornoCorrente) Then datario.Rows(indice).DefaultCellStyle.BackColor = Color.OldLace
            ' These run after the holiday check, so a weekend colour replaces a holiday colour on
            ' the same day.
            If Weekday(giornoCorrente) = 7 Then datario.Rows(indice).DefaultCellStyle.BackColor = Color.Yellow
            If Weekday(giornoCorrente) = 1 Then datario.Rows(indice).DefaultCellStyle.BackColor = Color.Orange
        Next

        RecPresenze = New ADODB.Recordset
        RecPresenze.Open("select * from presenzetipo order by id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not RecPresenze.EOF
            ' Each column's Name is the type id and its header the description; the fill loop and
            ' CellEndEdit find the type through this Name.
            datario.Columns.Add(RecPresenze.Fields("id").Value, RecPresenze.Fields("descrizione").Value)
            RecPresenze.MoveNext()
        Loop
        RecPresenze.Close()

        ' The same Recordset object is reopened after Close, this time for the month's entries of
        ' the person.
        RecPresenze.Open("select * from presenze where idanagrafica=" & CdblX(idanagrafica.Text) & " and month(data)=" & CdblX(Mese.Text) & " and year(data)=" & CdblX(anno.Text) & " order by data", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not RecPresenze.EOF
            ' Row index is day minus 1; an entry on the 15th for type 3 lands in row 14, column
            ' named "3".
            Dim giornoMese As Integer = CDate(RecPresenze.Fields("data").Value).Day
            For colonna As Integer = datario.Columns("sett").Index + 1 To datario.ColumnCount - 1
                If datario.Columns(colonna).Name = RecPresenze.Fields("idpresenzetipo").Value Then datario.Rows(giornoMese - 1).Cells(colonna).Value = ZerotoBianco(NullotoVuoto(RecPresenze.Fields("ore").Value))
            Next
            RecPresenze.MoveNext()
        Loop
        RecPresenze.Close()
        ' Widths saved by ScriviLarghezzaColonne in datario_ColumnWidthChanged are read back here
        ' after the columns are recreated.
        LeggilarghezzaColonne(datario)
        Riempigrigliariepilogo()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the record with this id and every contabilita row whose
    ''' idoperazione equals it; an id of 0 does nothing.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs)
        If Not CdblX(id.Text) = 0 Then
            If MsgBox("Sei sicuro di eliminare questa registrazione?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                Conn.Execute("delete * from " & MyTabella & " where id=" & CdblX(id.Text))
                Conn.Execute("delete * from contabilita  where idoperazione=" & CdblX(id.Text))
                FlagNonSalvare = True
                Me.Close()
            End If
        End If
    End Sub

    Private Sub datario_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles datario.CellContentClick

    End Sub

    ''' <summary>
    ''' Rejects the edit when person, year or month is 0 by clearing the cell and focusing the
    ''' missing field. Otherwise it saves one presenze row for that type, person and date, inserting
    ''' it when none exists, and refreshes only the summary grids; datario itself is not rebuilt.
    ''' </summary>
    Private Sub datario_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles datario.CellEndEdit
        Dim rec As New ADODB.Recordset
        Dim RecPresenza As New ADODB.Recordset
        If CdblX(idanagrafica.Text) = 0 Then
            MsgBox("Indicare l'anagrafica", MsgBoxStyle.Critical)
            idanagrafica.Focus()
            datario.CurrentCell.Value = ""
            Exit Sub
        End If
        If CdblX(anno.Text) = 0 Then
            MsgBox("Indicare l'anno di riferimento", MsgBoxStyle.Critical)
            datario.CurrentCell.Value = ""
            anno.Focus()
            Exit Sub
        End If
        If CdblX(Mese.Text) = 0 Then
            MsgBox("Indicare il mese di riferimento", MsgBoxStyle.Critical)
            datario.CurrentCell.Value = ""
            Mese.Focus()
            Exit Sub
        End If
        ' The type id comes from the column Name and the day from the row index plus 1, since row
        ' 0 is the 1st.
        RecPresenza.Open("select * from presenze where idpresenzetipo = " & datario.Columns(e.ColumnIndex).Name & " and  idanagrafica=" & CdblX(idanagrafica.Text) & " and month(data)=" & CdblX(Mese.Text) & " and year(data)=" & CdblX(anno.Text) & " and day(data)=" & e.RowIndex + 1, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' BOF on a freshly opened recordset means no row matched, so AddNew turns the update into
        ' an insert; otherwise the first matching row is overwritten.
        If RecPresenza.BOF Then RecPresenza.AddNew()
        RecPresenza.Fields("idanagrafica").Value = CdblX(idanagrafica.Text)
        RecPresenza.Fields("idpresenzetipo").Value = datario.Columns(e.ColumnIndex).Name
        RecPresenza.Fields("data").Value = DateSerial(CInt(anno.Text), CInt(Mese.Text), e.RowIndex + 1)
        RecPresenza.Fields("ore").Value = datario.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        RecPresenza.Update()
        RecPresenza.Close()
        Riempigrigliariepilogo()
    End Sub

    Private Sub Quantità_TextChanged(sender As Object, e As EventArgs) Handles Mese.TextChanged
        Riempigriglia()
    End Sub

    Private Sub idOperazione_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' F2 lists the distinct note values of operazioni in FrmListaGen, remembering the active
    ''' control in ActControl.
    ''' </summary>
    Private Sub Note_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim rec As New ADODB.Recordset
            Dim campo As String = "note"
            Dim tabella As String = "operazioni"
            rec.Open("select distinct(" & campo & ") from " & tabella & " order by " & campo, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            My.Forms.FrmListaGen.Text = "Elenco voci"
            My.Forms.FrmListaGen.Lista.ColumnCount = 1
            ' Room is made for 1000 distinct values and grown when more are read. RowCount is
            ' trimmed afterwards to the number actually read.
            My.Forms.FrmListaGen.Lista.RowCount = 1000
            My.Forms.FrmListaGen.Lista.Columns(0).HeaderText = campo
            My.Forms.FrmListaGen.Lista.Columns(0).Width = My.Forms.FrmListaGen.Width
            My.Forms.FrmListaGen.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dim riga As Short = -1
            Do While Not rec.EOF
                riga = riga + 1
                ' Past the first 1000 values, RowCount is raised by one for each extra value read.
                If riga >= My.Forms.FrmListaGen.Lista.RowCount Then My.Forms.FrmListaGen.Lista.RowCount = riga + 1
                My.Forms.FrmListaGen.Lista(0, riga).Value = rec.Fields(campo).Value
                rec.MoveNext()
            Loop
            ' The list is shown only when at least one value was read.
            If riga > -1 Then
                My.Forms.FrmListaGen.Lista.RowCount = riga + 1
                My.Forms.FrmListaGen.Show()
            End If
        End If
    End Sub

    Private Sub Note_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub data_TextChanged(sender As Object, e As EventArgs)
        Riempigriglia()
    End Sub

    Private Sub data_ValueChanged(sender As Object, e As EventArgs)
        Riempigriglia()
    End Sub

    ''' <summary>
    ''' F2 lists descriptions from conto when the sender is named CATEGORIA, otherwise from
    ''' sottoconto; sender must be a TextBox for the cast to succeed.
    ''' </summary>
    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim rec As New ADODB.Recordset
            Dim campo As String = "descrizione"
            Dim tabella As String = ""
            If CType(sender, TextBox).Name.ToUpper = "CATEGORIA" Then
                tabella = "conto"
            Else
                tabella = "sottoconto"
            End If
            rec.Open("select * from " & tabella & " order by " & campo, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            My.Forms.FrmListaGen.Text = "Elenco voci"
            My.Forms.FrmListaGen.Lista.ColumnCount = 1
            ' Rows start at 0 and one is added per record, so riga always matches the index of the
            ' row just added.
            My.Forms.FrmListaGen.Lista.RowCount = 0
            My.Forms.FrmListaGen.Lista.Columns(0).HeaderText = "Descrizione"
            My.Forms.FrmListaGen.Lista.Columns(0).Width = My.Forms.FrmListaGen.Lista.Width
            My.Forms.FrmListaGen.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dim riga As Short = -1
            Do While Not rec.EOF
                riga = riga + 1
                My.Forms.FrmListaGen.Lista.Rows.Add()
                My.Forms.FrmListaGen.Lista(0, riga).Value = rec.Fields(campo).Value
                rec.MoveNext()
            Loop
            If riga > -1 Then
                My.Forms.FrmListaGen.Lista.RowCount = riga + 1
                My.Forms.FrmListaGen.Show()
            End If
        End If
    End Sub

    Public Sub New()
        Me.InitializeComponent()
        ' Setting Mese and anno raises their TextChanged handlers, so Riempigriglia already runs
        ' during construction.
        Mese.Text = DateTime.Today.Month
        anno.Text = DateTime.Today.Year
        ' Aggiungere il codice dell'utente per inizializzare il componente dopo la chiamata InitializeComponent
    End Sub

    ''' <summary>
    ''' Rebuilds the grids for the new person, then for values up to 15000 shows the ragione of the
    ''' clienti row whose codice matches; above 15000 the description is left unchanged.
    ''' </summary>
    Private Sub idanagrafica_TextChanged(sender As Object, e As EventArgs) Handles idanagrafica.TextChanged
        Call Riempigriglia()
        If Val(idanagrafica.Text) > 15000 Then Exit Sub
        Dim rec As New ADODB.Recordset
        rec.Open("select * from CLIENTI where codice=" & Val(idanagrafica.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ClienteDescrizione.Text = ""
        If Not rec.BOF Then ClienteDescrizione.Text = rec.Fields("ragione").Value
        rec.Close()
    End Sub

    Private Sub anno_TextChanged(sender As Object, e As EventArgs) Handles anno.TextChanged
        Call Riempigriglia()
    End Sub

    ''' <summary>
    ''' Copies datario into a FrmElenco grid with the presenze.xlsx sample name and a title carrying
    ''' client, month and year, shown modally.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim mm As New FrmElenco
        mm.myNomefilecampione = "presenze.xlsx"
        DuplicaGriglia(datario, mm.griglia)
        mm.Text = "Presenze personale " & " - " & ClienteDescrizione.Text & " - " & "Mese: " & Mese.Text & " " & "Anno: " & anno.Text
        mm.ShowDialog()
    End Sub

    Private Sub Anagrafica_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub promemoria_TextChanged(sender As Object, e As EventArgs) Handles promemoria.TextChanged

    End Sub

    Private Sub datario_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles datario.ColumnWidthChanged
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Button2_Click_2(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Types edited here reach datario only the next time Riempigriglia runs, for example after the
    ''' month, year or person changes.
    ''' </summary>
    Private Sub PresenzeTipoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PresenzeTipoToolStripMenuItem.Click
        Dim mm As New Frmpresenzetipo
        mm.ShowDialog()
        mm.Dispose()
    End Sub

    ''' <summary>
    ''' Opens FrmAnagrafica modally on the numeric value of idanagrafica and disposes it after
    ''' closing.
    ''' </summary>
    Private Sub FestivitàToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FestivitàToolStripMenuItem.Click


        Dim mm As New FrmAnagrafica
        mm.id.Text = CdblX(idanagrafica.Text)
        mm.ShowDialog()
        mm.Dispose()

    End Sub
End Class
