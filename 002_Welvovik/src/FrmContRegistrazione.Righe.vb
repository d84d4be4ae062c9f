Imports ADODB

''' <summary>
''' Righe della registrazione (Codice_nn, SottoConto_nn, Descrizione_nn, ImportoDare_nn,
''' ImportoAvere_nn, CI_nn, NoteR_nn nella TableLayoutPanel1), caricamento, salvataggio ed
''' eliminazione: le parti che i chiamanti (frmcontricerca, FrmArticoloCaricoUscita,
''' frmBolletta, frmfattura, FrmElenco) usano.
''' </summary>
Partial Public Class FrmContRegistrazione

    ''' <summary>Suffissi delle righe: s(0) = "00", s(1) = "01"…</summary>
    Public s() As String

    ''' <summary>
    ''' Builds the detail rows in code: for each of NumeroMaxRigheDettaglio rows it creates seven
    ''' TestoG boxes named column prefix plus the two-digit suffix, places them in panel row i + 1
    ''' below the header row, and wires their handlers.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The row count must be set before s is sized and before the loop, since s, the panel rows
        ' and every later loop over the rows use it.
        NumeroMaxRigheDettaglio = 20
        ReDim s(NumeroMaxRigheDettaglio - 1)
        With TableLayoutPanel1
            .SuspendLayout()
            .AutoScroll = True
            .RowStyles(0).Height = 20
            For i As Integer = 0 To NumeroMaxRigheDettaglio - 1
                ' Two-digit suffixes such as "00", "07" and "19" let handlers find a row's other
                ' boxes with Strings.Right(Name, 2), which only works while the count stays at or
                ' below 100.
                s(i) = i.ToString.PadLeft(2, "0")
                .RowCount += 1
                .RowStyles.Add(New RowStyle(SizeType.Absolute, 22))
                Dim colonne() As String = {"Codice_", "SottoConto_", "Descrizione_", "ImportoDare_", "ImportoAvere_", "CI_", "NoteR_"}
                For c As Integer = 0 To colonne.Length - 1
                    Dim t As New TestoG
                    t.Name = colonne(c) & s(i)
                    t.Dock = DockStyle.Fill
                    t.Margin = New Padding(0)
                    ' Columns 3 and 4 are the dare and avere amounts, and column 2 is the
                    ' description, which is only filled from the lookups in Codice_TextChanged.
                    If c = 3 Or c = 4 Then t.Tipo = TestoG.TC.NUM
                    If c = 2 Then t.ReadOnly = True
                    .Controls.Add(t, c, i + 1)
                    Select Case c
                        Case 0
                            AddHandler t.TextChanged, AddressOf Codice_TextChanged
                            AddHandler t.KeyDown, AddressOf Codice_KeyDown
                        Case 1
                            ' The sottoconto box shares the code handler, so a change in either
                            ' one rebuilds the description of that row.
                            AddHandler t.TextChanged, AddressOf Codice_TextChanged
                            AddHandler t.KeyDown, AddressOf SottoConto_KeyDown
                        Case 3, 4
                            AddHandler t.TextChanged, AddressOf Importo_TextChanged
                    End Select
                Next
            Next
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' The values are appended in the order passed, so they must match the ? placeholders of sql
    ''' one for one, left to right.
    ''' </summary>
    Private Function ComandoParametri(sql As String, ParamArray valori() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each v As Object In valori
            cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adEmpty, ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Finds a box by name, for example Riga("ImportoDare_", 3) returns the control
    ''' "ImportoDare_03".
    ''' </summary>
    Private Function Riga(colonna As String, i As Integer) As Control
        Return TableLayoutPanel1.Controls(colonna & s(i))
    End Function

    Private Sub PulisciRighe()
        For i As Integer = 0 To NumeroMaxRigheDettaglio - 1
            ' Descrizione_ is left out: clearing Codice_ and SottoConto_ fires Codice_TextChanged,
            ' which rewrites it.
            For Each colonna As String In {"Codice_", "SottoConto_", "ImportoDare_", "ImportoAvere_", "CI_", "NoteR_"}
                Riga(colonna, i).Text = ""
            Next
        Next
    End Sub

    ''' <summary>La descrizione della riga: il conto del piano, poi il cliente/fornitore.</summary>
    Private Sub Codice_TextChanged(sender As Object, e As EventArgs)
        ' The sender may be either the Codice_ or the SottoConto_ box of a row, so the row is
        ' taken from the name suffix and both boxes are read again.
        Dim n As String = Strings.Right(sender.Name, 2)
        Dim rs As New ADODB.Recordset
        Dim descr As String = ""
        rs.Open(ComandoParametri("select descrizione from contpiano where codice=?", TableLayoutPanel1.Controls("Codice_" & n).Text), , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then descr = NullotoVuoto(rs.Fields("descrizione").Value)
        rs.Close()
        ' A sottoconto of 0 or blank adds no name, so the row shows only the account description,
        ' or nothing when the code is not in contpiano.
        If CdblX(TableLayoutPanel1.Controls("SottoConto_" & n).Text) <> 0 Then
            rs.Open(ComandoParametri("select ragione from clienti where codice=?", CdblX(TableLayoutPanel1.Controls("SottoConto_" & n).Text)), , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then descr = descr & " - " & NullotoVuoto(rs.Fields("ragione").Value)
            rs.Close()
        End If
        TableLayoutPanel1.Controls("Descrizione_" & n).Text = descr
    End Sub

    Private Sub Codice_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then TabellaCodiceConto(sender)
    End Sub

    Private Sub SottoConto_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender)
    End Sub

    Private Sub Importo_TextChanged(sender As Object, e As EventArgs)
        ' Recomputes both totals over all rows on every keystroke in any amount box; for example
        ' dare 100 and avere 60 give a saldo of 40.
        Dim tdare As Double = 0
        Dim tavere As Double = 0
        For i As Integer = 0 To NumeroMaxRigheDettaglio - 1
            tdare += CdblX(Riga("ImportoDare_", i).Text)
            tavere += CdblX(Riga("ImportoAvere_", i).Text)
        Next
        saldodare.Text = Format(tdare, SFormato)
        saldoavere.Text = Format(tavere, SFormato)
        saldo.Text = Format(tdare - tavere, SFormato)
    End Sub

    ''' <summary>La causale riempie la descrizione, il registro e i conti delle righe (contcausalidett).</summary>
    Private Sub idcausale_TextChanged(sender As Object, e As EventArgs) Handles idcausale.TextChanged
        Dim rs As New ADODB.Recordset
        causale.Text = ""
        rs.Open(ComandoParametri("select * from contcausali where id=?", CdblX(idcausale.Text)), , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs.BOF Then
            rs.Close()
            Exit Sub
        End If
        causale.Text = NullotoVuoto(rs.Fields("descrizione").Value)
        ' A saved registration (id not zero) only gets its causale description refreshed; its
        ' registro and rows stay as loaded, which matters because id_TextChanged sets idcausale
        ' during a load.
        If CdblX(id.Text) <> 0 Then
            rs.Close()
            Exit Sub
        End If
        registro.Text = NullotoVuoto(rs.Fields("registro").Value)
        rs.Close()
        ' Only code, sottoconto and CI are cleared, so amounts and notes already typed are kept
        ' when the causale changes.
        For r As Integer = 0 To NumeroMaxRigheDettaglio - 1
            Riga("Codice_", r).Text = ""
            Riga("SottoConto_", r).Text = ""
            Riga("CI_", r).Text = ""
        Next
        rs.Open(ComandoParametri("select * from contcausalidett where idcausale=? order by id", CdblX(idcausale.Text)), , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim i As Integer = 0
        ' Rows of the causale beyond NumeroMaxRigheDettaglio are ignored.
        Do While Not rs.EOF And i < NumeroMaxRigheDettaglio
            Riga("Codice_", i).Text = NullotoVuoto(rs.Fields("codice").Value)
            If Nulloto0(rs.Fields("sottoconto").Value) <> 0 Then Riga("SottoConto_", i).Text = rs.Fields("sottoconto").Value
            If Nulloto0(rs.Fields("ci").Value) <> 0 Then Riga("CI_", i).Text = rs.Fields("ci").Value
            i += 1
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>Carica la registrazione salvata con questo id.</summary>
    Private Sub id_TextChanged(sender As Object, e As EventArgs) Handles id.TextChanged
        ' A blank or zero id leaves the form as it is, so a new registration is never cleared from
        ' here.
        If CdblX(id.Text) = 0 Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open(ComandoParametri("select * from contregistrazioni where id=?", CdblX(id.Text)), , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs.BOF Then
            rs.Close()
            Exit Sub
        End If
        If IsDate(rs.Fields("dataregistrazione").Value) Then DataRegistrazione.Text = CDate(rs.Fields("dataregistrazione").Value).ToShortDateString
        If IsDate(rs.Fields("datadocumento").Value) Then Datadocumento.Text = CDate(rs.Fields("datadocumento").Value).ToShortDateString
        NumeroDocumento.Text = NullotoVuoto(rs.Fields("numerodocumento").Value)
        note.Text = NullotoVuoto(rs.Fields("note").Value)
        idfatturazione.Text = Nulloto0(rs.Fields("idfatturazione").Value)
        IdCentro.Text = Nulloto0(rs.Fields("idcentro").Value)
        giallo.Checked = CdblX(rs.Fields("giallo").Value) <> 0
        ' Setting idcausale fires idcausale_TextChanged, which only fills the causale description
        ' because id is already non-zero; registro is then taken from the saved header.
        idcausale.Text = Nulloto0(rs.Fields("idcausale").Value)
        registro.Text = NullotoVuoto(rs.Fields("registro").Value)
        rs.Close()
        ' Clears the old rows before the saved ones are written in, so a registration with fewer
        ' rows leaves no leftovers.
        PulisciRighe()
        rs.Open(ComandoParametri("select * from contregistrazionidett where idregistrazione=? order by id", CdblX(id.Text)), , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim i As Integer = 0
        Do While Not rs.EOF And i < NumeroMaxRigheDettaglio
            Riga("Codice_", i).Text = NullotoVuoto(rs.Fields("codice").Value)
            If Nulloto0(rs.Fields("sottoconto").Value) <> 0 Then Riga("SottoConto_", i).Text = rs.Fields("sottoconto").Value
            If Nulloto0(rs.Fields("importodare").Value) <> 0 Then Riga("ImportoDare_", i).Text = Nulloto0(rs.Fields("importodare").Value)
            If Nulloto0(rs.Fields("importoavere").Value) <> 0 Then Riga("ImportoAvere_", i).Text = Nulloto0(rs.Fields("importoavere").Value)
            Riga("NoteR_", i).Text = NullotoVuoto(rs.Fields("noter").Value)
            i += 1
            rs.MoveNext()
        Loop
        rs.Close()
        ' Reset after all fields are filled, so the values written by the load count as unchanged.
        FlagChange = False
    End Sub

    ''' <summary>
    ''' Salva testata (contregistrazioni) e righe (contregistrazionidett). Chiamata anche a form
    ''' nascosto dai documenti (fatture, bollette, carichi) e dall'import Excel.
    ''' </summary>
    Public Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        If Not IsDate(DataRegistrazione.Text) Then
            MsgBox("Data registrazione obbligatoria", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If CdblX(idcausale.Text) = 0 Then
            MsgBox("Causale obbligatoria", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' The id passed is 0 for a new registration; the header update and every detail row use
        ' whatever id RecordVuotoMysql returns.
        Dim idreg As Long = CLng(CdblX(id.Text))
        idreg = RecordVuotoMysql("contregistrazioni", Conn, "id", idreg)
        Dim datadoc As Object = DBNull.Value
        ' An empty or invalid document date is stored as null rather than failing the CDate
        ' conversion.
        If IsDate(Datadocumento.Text) Then datadoc = CDate(Datadocumento.Text)
        ComandoParametri("update contregistrazioni set DataRegistrazione=?,idcausale=?,idCentro=?,DataDocumento=?,NumeroDocumento=?,note=?,registro=?,IdFatturazione=?,giallo=?,Descrizione=?,NomeUTENTE=? where id=?",
                         CDate(DataRegistrazione.Text), CInt(CdblX(idcausale.Text)), CInt(CdblX(IdCentro.Text)), datadoc, NumeroDocumento.Text, note.Text, registro.Text,
                         CInt(CdblX(idfatturazione.Text)), giallo.Checked, causale.Text, nomeutente, idreg).Execute()
        ' The rows are saved by deleting all existing rows of the registration and inserting the
        ' current ones again, so each save gives the rows new ids.
        Conn.Execute("delete from contregistrazionidett where idregistrazione=" & idreg)
        For i As Integer = 0 To NumeroMaxRigheDettaglio - 1
            Dim dare As Double = CdblX(Riga("ImportoDare_", i).Text)
            Dim avere As Double = CdblX(Riga("ImportoAvere_", i).Text)
            ' A row is skipped only when it has no code and both amounts are zero, so a row with a
            ' code but no amounts is still saved.
            If Riga("Codice_", i).Text = "" And dare = 0 And avere = 0 Then Continue For
            Dim iddett As Long = RecordVuotoMysql("contregistrazionidett", Conn, "id", 0)
            ComandoParametri("update contregistrazionidett set IdRegistrazione=?,Codice=?,SottoConto=?,ImportoDare=?,ImportoAvere=?,NoteR=? where id=?",
                             idreg, Riga("Codice_", i).Text, CInt(CdblX(Riga("SottoConto_", i).Text)), CDec(dare), CDec(avere), Riga("NoteR_", i).Text, iddett).Execute()
        Next
        FlagChange = False
        ' When the form stays open, writing idreg back into id fires id_TextChanged, which reloads
        ' the registration as it was just saved.
        If ChiudiDopoSalva Then
            Me.Close()
        Else
            id.Text = idreg
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If CdblX(id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la registrazione corrente?", vbYesNo + vbQuestion) <> vbYes Then Exit Sub
        ' The rows are removed before their header, so no rows are left pointing at a deleted
        ' registration.
        Conn.Execute("delete from contregistrazionidett where idregistrazione=" & CdblX(id.Text))
        Conn.Execute("delete from contregistrazioni where id=" & CdblX(id.Text))
        Me.Close()
    End Sub

    Private Sub Btn_chiudi_Click(sender As Object, e As EventArgs) Handles Btn_chiudi.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As New frmclientiestrattoconto
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim f As New frmcontcausali
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim f As New frmContPiano
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>Partitario del primo cliente/fornitore (sottoconto) delle righe.</summary>
    Private Sub btnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        Dim f As New Frmpartitario
        ' Opens the partitario on the first row with a non-zero sottoconto; with none, it opens
        ' with codcli left empty.
        For i As Integer = 0 To NumeroMaxRigheDettaglio - 1
            If CdblX(Riga("SottoConto_", i).Text) <> 0 Then
                f.codcli.Text = Riga("SottoConto_", i).Text
                Exit For
            End If
        Next
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>Assegni: i versamenti confermati riempiono le righe di questa registrazione.</summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim f As New frmcontassegnipart
        ' The assegni form gets this instance, so the versamenti it confirms can be written into
        ' these rows.
        f.myform = Me
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub FrmContRegistrazione_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This flag is set here and cleared in FormClosed, so it is true only while an instance is
        ' loaded.
        FrmContRegistrazione_Visible = True
        ' Today's date is used only when the date is still empty, so a date set before the form is
        ' shown is kept.
        If DataRegistrazione.Text = "" Then DataRegistrazione.Text = Today.ToShortDateString
    End Sub

    Private Sub FrmContRegistrazione_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        FrmContRegistrazione_Visible = False
    End Sub
End Class
