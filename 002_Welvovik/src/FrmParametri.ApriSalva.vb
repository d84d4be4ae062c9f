' The form edits two settings stores: the first row of parametrigenerali and the parametriperpc
' row whose identificativopc matches IdentificativoPc. Load reads each row's id with ADODB, copies
' that row into the form, then applies JSON-backed objects on top. BTN_CHIUDI writes the same rows
' back through ADODB, then serializes the form into JSON columns through the Entity Framework
' context and refreshes shared globals. After any close, FormClosed reopens the shared Parametri
' recordset so later readers see the current row.
Imports System.Data.Entity.Migrations
Imports Welvovik.Welvovik0

Partial Public Class FrmParametri
    Inherits System.Windows.Forms.Form


    Private Sub FrmParametri_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub
    Private Sub FrmParametri_FormClosing(sender As Object, e As EventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' This runs on every close, saved or cancelled, so Parametri is reopened on the same
    ''' first-by-id row the form edits.
    ''' </summary>
    Private Sub FrmParametri_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Parametri.Close()
        Parametri.Open("select * from parametrigenerali order by id   limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
    End Sub

    ''' <summary>
    ''' Escape closes without writing anything, but FormClosed still reopens Parametri.
    ''' </summary>
    Private Sub FrmArticolo_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub
    Dim Giavenuto As Boolean = False
    Dim MyTabella As String = "parametrigenerali"
    Sub New()


        ' This call is required by the designer.
        InitializeComponent()
        ' The printer lists are filled in the constructor, before Load copies stored values into
        ' these same controls.
        mylibreria.RiempiStampanti(NomeStampantePreventivi)
        mylibreria.RiempiStampanti(nomestampanteetichette)
        mylibreria.RiempiStampanti(nomestampantefattura)
        mylibreria.RiempiStampanti(nomestampantebolletta)
        mylibreria.RiempiStampanti(NomeStampanteF11)
        mylibreria.RiempiStampanti(stampanteriepilogoarticoli)


    End Sub

    Private Sub FrmClienti_Load(sender As Object, e As EventArgs) Handles Me.Load
        Giavenuto = False
        ' PercorsoDelfi comes from LeggiValoredefault, not from either table, and is saved with
        ' ScriviValoredefault.
        PercorsoDelfi.Text = LeggiValoredefault("PercorsoDelfi", 0)

        Dim r As New ADODB.Recordset
        Dim CC As New ControlsCollection(Me)
        ' Only the lowest id is used, and reading Fields("id") on an empty recordset raises an
        ' error, so the table must hold at least one row.
        r.Open("select * from " & MyTabella & " order by id limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim controllo = r.Fields("id").Value
        r.Close()

        ' The row is loaded into the form first and ParametriObjB is applied afterwards, so where
        ' both set a control, the object's value is the one shown.
        LeggiCampiToFormMySql(MyTabella, Conn, Me, "id", controllo)
        ObjectToForm(Of ParametriObjB)(ParametriObjB, Me)


        ' A parametriperpc row for this PC must already exist, and its parametriperpcB column must
        ' hold JSON for ParametriPerPCB.
        Dim s = "select * from parametriperpc where identificativopc=" & IdentificativoPc
        r.Open(s, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        LeggiCampiToFormMySql("parametriperpc", Conn, Me, "id", r.Fields("id").Value)
        Dim ParametriPCB = New ParametriPerPCB
        ParametriPCB = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ParametriPerPCB)(r.Fields("parametriperpcB").Value.ToString)
        ObjectToForm(Of ParametriPerPCB)(ParametriPCB, Me)

        r.Close()


        Dim comm As New IO.Ports.SerialPort
        Dim portnames() As String
        Dim i As Integer

        ' The empty first entry allows choosing no port. With no ports, UBound is -1 and the loop
        ' adds nothing.
        portnames = IO.Ports.SerialPort.GetPortNames
        commxonxoffporta.Items.Add("")
        For i = 0 To UBound(portnames)
            commxonxoffporta.Items.Add(portnames(i))
        Next i
    End Sub

    Private Sub TestoG1_TextChanged(sender As Object, e As EventArgs) Handles annocontabile.TextChanged

    End Sub

    Private Sub TabPage4_Click(sender As Object, e As EventArgs) Handles TabPage4.Click
    End Sub

    Private Sub BTN_CHIUDI_Click(sender As Object, e As EventArgs) Handles BTN_CHIUDI.Click
        ' Save order: plain columns of both tables through ADODB first, then the JSON columns
        ' through the EF context, then the shared globals.
        Using db As New DBWelvovik
            Dim r As New ADODB.Recordset
            Dim CC As New ControlsCollection(Me)
            r.Open("select * from parametrigenerali order by id limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim controllo = r.Fields("id").Value
            r.Close()

            ' The same first-by-id row that Load read is written back.
            ScriviCampiDaFormMySql(MyTabella, Conn, Me, "Id", controllo)

            Dim s As String = "select * from parametriperpc where identificativopc=" & IdentificativoPc
            r.Open(s, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim controllo2 = r.Fields("id").Value
            ScriviCampiDaFormMySql("parametriperpc", Conn, Me, "id", controllo2)
            r.Close()

            Dim ParametriPCB = New ParametriPerPCB
            FormToObject(Of ParametriPerPCB)(Me, ParametriPCB)

            ' FirstOrDefault returns Nothing when no row matches, so the next line depends on the
            ' PC row read above.
            Dim ParamPC = (From x In db.ParametriPerPCs Where x.identificativopc = IdentificativoPc).FirstOrDefault
            ParamPC.ParametriPerPCB = Newtonsoft.Json.JsonConvert.SerializeObject(ParametriPCB)
            db.ParametriPerPCs.AddOrUpdate(ParamPC)
            db.SaveChanges()

            ScriviValoredefault("PercorsoDelfi", PercorsoDelfi.Text, 0)

            ' ParametriObj is replaced with the first entity. ParametriObjB is updated in place
            ' from the form, and the second SaveChanges persists its JSON in ParametriB.
            ParametriObj = (From x In db.ParametriObjs).FirstOrDefault
            FormToObject(Of ParametriObjB)(Me, ParametriObjB)

            ParametriObj.ParametriB = Newtonsoft.Json.JsonConvert.SerializeObject(ParametriObjB)
            db.SaveChanges()

            ' ParametriPerPCObj is reloaded for the identificativopc equal to Cassan.
            ParametriPerPCObj = (From x In db.ParametriPerPCs Where x.identificativopc = Cassan).FirstOrDefault

        End Using
        Me.Close()
    End Sub

    Private Sub TabPage3_Click(sender As Object, e As EventArgs) Handles TabPage3.Click

    End Sub

    Private Sub gestionePrezziInAcquisto_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub TabPage5_Click(sender As Object, e As EventArgs) Handles TabPage5.Click

    End Sub

    ''' <summary>
    ''' The folder dialog starts at the desktop. Cancelling leaves PercorsoScontrinoEla unchanged.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim MyFile As New FolderBrowserDialog
        MyFile.RootFolder = Environment.SpecialFolder.Desktop

        If MyFile.ShowDialog() = DialogResult.OK Then
            PercorsoScontrinoEla.Text = MyFile.SelectedPath
        End If
    End Sub

    Private Sub TabPage2_Click(sender As Object, e As EventArgs) Handles TabPage2.Click

    End Sub

    Private Sub id_Click(sender As Object, e As EventArgs) Handles id.Click

    End Sub

    Private Sub id_TextChanged(sender As Object, e As EventArgs) Handles id.TextChanged

    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

    End Sub

    ''' <summary>
    ''' This works like Button1_Click, but the chosen path goes to percorsocopiasicurezzacomune.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim MyFile As New FolderBrowserDialog
        MyFile.RootFolder = Environment.SpecialFolder.Desktop

        If MyFile.ShowDialog() = DialogResult.OK Then
            percorsocopiasicurezzacomune.Text = MyFile.SelectedPath
        End If
    End Sub
End Class
