' Lets the user view and edit the electronic-invoice settings, a TracciaFE object kept as XML in
' parametriobj.traccia_fe and persisted through the DBWelvovik context. On load the stored XML is
' seeded from assets\traccia_fe.xml when empty, replaced by a serialized default when it is not
' valid XML, and then deserialized. Each grid row names a TracciaFE property in its first cell,
' and reflection copies that property's value into the second cell. salva reverses the path:
' reflection writes each edited cell onto a fresh TracciaFE, which is serialized and saved with
' AddOrUpdate. Button1 refills the grid from company fields, and double-clicking Label1 copies a
' hash of IdCodice and AnnoContabile to the clipboard.
Imports System.Data.Entity.Migrations
Imports System.Reflection
Imports System.Security.Cryptography
Imports Welvovik.FatturaElettronicaLocal

Public Class frmParametrifatturaelettronica
    ''' <summary>
    ''' Full path of traccia_fe.xml in the assets folder under the application directory;
    ''' RiempiValori reads it, while the Load handler and Button1 declare a local with the same
    ''' path.
    ''' </summary>
    Dim nomefile As String = My.Application.Info.DirectoryPath & "\assets\traccia_fe.xml"
    ''' <summary>
    ''' Saves before closing, so edits in the grid reach the database even when the user just closes
    ''' the form; this handler carries no Handles clause, unlike btn_chiudi_Click_1 below.
    ''' </summary>
    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs)
        salva()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole TracciaFE from the grid rather than patching the stored one, so any
    ''' property without a matching row goes back to its default value in the saved XML.
    ''' </summary>
    Private Sub salva()

        Using db As New Welvovik0.DBWelvovik

            ' An empty grid would serialize an all-default object over the stored settings, so
            ' nothing is written in that case.
            If griglia.RowCount = 0 Then Exit Sub

            Dim tracciaFE As New Welvovik.FatturaElettronicaLocal.TracciaFE()

            For i As Integer = 0 To griglia.RowCount - 1

                ' The first cell must hold the exact property name; for a row such as "CAP",
                ' GetProperty returns the CAP property and the value cell is assigned to it.
                Dim propertyInfo As PropertyInfo = tracciaFE.GetType().GetProperty(griglia(0, i).Value)
                ' Rows whose label matches no writable property are skipped rather than failing
                ' the whole save.
                If Not IsNothing(propertyInfo) AndAlso propertyInfo.CanWrite Then
                    propertyInfo.SetValue(tracciaFE, griglia(1, i).Value, Nothing)
                End If
            Next

            ' The serialized object replaces the previous XML text completely.
            parametriobj.traccia_fe = Funzioni.SerializeObjectToXML(tracciaFE)

            ' AddOrUpdate from Entity Framework migrations inserts the row or updates it by key,
            ' so the first save works even when no parameters row exists yet.
            db.ParametriObjs.AddOrUpdate(parametriobj)
            db.SaveChanges()

        End Using

    End Sub

    ''' <summary>
    ''' Only fills the grid through RiempiValori; no Handles clause attaches it to an event here.
    ''' </summary>
    Private Sub frmParametrietichetta_Load(sender As Object, e As EventArgs)
        RiempiValori()

    End Sub

    ''' <summary>
    ''' Builds a two-column grid of 22 labelled rows (8 fixed, Riga 1 to Riga 10, then 4 more) and
    ''' fills the value column from the nomefile file.
    ''' </summary>
    Private Sub RiempiValori()
        griglia.ColumnCount = 2
        ' Clearing rows first keeps a repeated call from appending a second set of labels.
        griglia.Rows.Clear()

        griglia.Columns(0).HeaderCell.Value = "Descrizione"
        griglia.Columns(1).HeaderCell.Value = "Valore"
        griglia.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        griglia.Columns(0).Width = 200
        griglia.Columns(0).ReadOnly = True
        griglia.Columns(1).ReadOnly = False
        griglia.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2


        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "Margine Sx."


        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "Margine Sup."

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "N. colonne"

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "N. righe"

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "Distanza tra colonne"

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "Distanza tra righe"

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "Larghezza barre"

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "Tipo"

        For i As Integer = 1 To 10
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Riga " & i
        Next

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "X Prezzo"

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "Y Prezzo"

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "Dim. Prezzo"

        griglia.Rows.Add()
        griglia(0, griglia.RowCount - 1).Value = "N. righe descrizione"

        ' cont starts at -1 so that the first field read lands in row 0; each field Input reads
        ' fills the value cell of the next row in order.
        Dim cont As Integer = -1
        Dim riga As String = ""
        If System.IO.File.Exists(nomefile) Then
            Dim f As Integer = FreeFile()

            ' Opened read-only and shared, so other readers of the same file are not blocked.
            FileOpen(f, nomefile, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            While Not EOF(f)
                cont += 1
                Input(f, riga)
                griglia(1, cont).Value = riga
            End While
            FileClose(f)

        End If



    End Sub

    ''' <summary>
    ''' Order matters: seed from the file, then validate, then deserialize, then build the rows, and
    ''' only then copy the property values into them.
    ''' </summary>
    Private Sub frmParametrifatturaelettronica_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Using db As New Welvovik0.DBWelvovik

            Dim tracciaFE = New TracciaFE()

            Dim traccia_fe = ""
            ' Only an empty stored value is seeded; when the asset file is missing the value stays
            ' empty and is left to the validity check below.
            If parametriobj.traccia_fe = "" Then
                Dim nomefile As String = My.Application.Info.DirectoryPath & "\assets\traccia_fe.xml"
                If System.IO.File.Exists(nomefile) Then

                    traccia_fe = System.IO.File.ReadAllText(nomefile)
                    parametriobj.traccia_fe = traccia_fe
                    db.ParametriObjs.AddOrUpdate(parametriobj)
                    db.SaveChanges()
                End If
            End If

            ' Anything that fails the XML check is overwritten in the database by a default
            ' TracciaFE, so the deserialization below always gets text produced by
            ' SerializeObjectToXML or accepted by IsValidXML.
            If Not Funzioni.IsValidXML(parametriobj.traccia_fe) Then

                parametriobj.traccia_fe = Funzioni.SerializeObjectToXML(tracciaFE)
                db.ParametriObjs.AddOrUpdate(parametriobj)
                db.SaveChanges()
            End If

            tracciaFE = Funzioni.DeserializeXMLtoObject(Of TracciaFE)(parametriobj.traccia_fe)
            griglia.Rows.Clear()

            ' Removing every column before adding three keeps the layout the same whatever columns
            ' the designer or an earlier setup left.
            griglia.ColumnCount = 0
            griglia.Columns.Add("campo", "Campo")
            griglia.Columns.Add("valore", "Valore")
            griglia.Columns.Add("Note", "Note")
            griglia.AlternatingRowsDefaultCellStyle.BackColor = Nothing
            griglia.Columns(0).ReadOnly = True
            griglia.Columns(1).ReadOnly = False
            griglia.Columns(2).ReadOnly = True
            griglia.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            griglia.Columns(1).DefaultCellStyle.BackColor = Color.LightYellow
            ' LeggilarghezzaColonne is called only after the three columns exist, so it has
            ' columns to act on.
            LeggilarghezzaColonne(Me.griglia)

            ' The text in column 0 must match a TracciaFE property name exactly, because both the
            ' load loop below and salva map rows to properties by name; column 2 only holds
            ' guidance for the user and is never saved.
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "AnnoContabile" : griglia(2, griglia.RowCount - 1).Value = "aaaa"
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "CodiceControllo" : griglia(2, griglia.RowCount - 1).Value = "Obbligatorio"
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "RegimeFiscale" : griglia(2, griglia.RowCount - 1).Value = "Valorizzare con RF01"
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "EsigibilitaIva" : griglia(2, griglia.RowCount - 1).Value = "Valorizzare con I/D/S"
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "CodiceDestinatario" : griglia(2, griglia.RowCount - 1).Value = "Codice destinatario proprio"
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "IdPaese" : griglia(2, griglia.RowCount - 1).Value = "Valorizzare con IT"
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "IdTrasmittente" : griglia(2, griglia.RowCount - 1).Value = "Codice fiscale del soggetto responsabile dell'invio"
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "IdCodice" : griglia(2, griglia.RowCount - 1).Value = "Partita iva della ditta/Società"
            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "CodiceFiscale" : griglia(2, griglia.RowCount - 1).Value = "Codice fiscale della ditta/Società"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Denominazione" : griglia(2, griglia.RowCount - 1).Value = "Vuoto in caso di ditta individuale"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Nome" : griglia(2, griglia.RowCount - 1).Value = "Vuoto in caso di società"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Cognome" : griglia(2, griglia.RowCount - 1).Value = "Vuoto in caso di società"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Titolo" : griglia(2, griglia.RowCount - 1).Value = "Lasciare vuoto"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "CodEORI" : griglia(2, griglia.RowCount - 1).Value = "Lasciare vuoto"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Indirizzo"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "NumeroCivico"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "CAP"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Comune"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Provincia" : griglia(2, griglia.RowCount - 1).Value = "Valorizzare con XX"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Nazione" : griglia(2, griglia.RowCount - 1).Value = "Valorizzare con IT"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Telefono"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Email"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Ufficio" : griglia(2, griglia.RowCount - 1).Value = "Valorizzare con la provincia XX se trattasi di impresa e obbligata a IscrizioneREA"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "NumeroREA" : griglia(2, griglia.RowCount - 1).Value = "Numero con il quale risulta registrato al Registro delle Imprese"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "CapitaleSociale" : griglia(2, griglia.RowCount - 1).Value = "Valorizzare se trattasi di impresa e obbligata a IscrizioneREA"


            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "SocioUnico" : griglia(2, griglia.RowCount - 1).Value = "Valorizzare se  valore 'SU', nel caso di socio unico, oppure 'SM' nel caso di società pluripersonale"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "StatoLiquidazione" : griglia(2, griglia.RowCount - 1).Value = "Valorizzare con 'LS', nel caso di società in stato di liquidazione, oppure 'LN' nel caso di società non in liquidazione"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "RiferimentoAmministrazione" : griglia(2, griglia.RowCount - 1).Value = "Eventuale riferimento utile al destinatario per automatizzare la gestione amministrativa dell’operazione in fattura"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "PEC_SDI" : griglia(2, griglia.RowCount - 1).Value = "(Facoltativo) sdi01@pec.fatturapa.it"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "PEC_Cedente" : griglia(2, griglia.RowCount - 1).Value = "(Facoltativo) PEC della propria azienda"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "ServerSMTP_PEC_cedente"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "PortaSMTP_PEC_cedente"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "NomeUtente_PEC_cedente"

            griglia.Rows.Add()
            griglia(0, griglia.RowCount - 1).Value = "Password_PEC_cedente"

            ' Deserialization can yield Nothing, in which case the value cells stay empty.
            If Not tracciaFE Is Nothing Then

                For Each row As DataGridViewRow In griglia.Rows
                    ' The new-row placeholder and unlabelled rows are skipped, so the reflection
                    ' call always receives a non-empty name.
                    If Not row.IsNewRow AndAlso Not String.IsNullOrEmpty(row.Cells(0).Value?.ToString()) Then

                        Dim propertyName As String = row.Cells(0).Value.ToString()
                        ' With the null-conditional chain, an unknown name or a Nothing property
                        ' value gives Nothing, which leaves the cell empty instead of throwing.
                        Dim propertyValue As String = GetType(FatturaElettronicaLocal.TracciaFE).GetProperty(propertyName)?.GetValue(tracciaFE)?.ToString()
                        row.Cells(1).Value = propertyValue
                    End If
                Next

            End If

        End Using
    End Sub

    ''' <summary>
    ''' The handler actually wired to the close button: saves the grid, then closes.
    ''' </summary>
    Private Sub btn_chiudi_Click_1(sender As Object, e As EventArgs) Handles btn_chiudi.Click

        salva()
        Me.Close()
    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    ''' <summary>
    ''' Each width change is written at once through ScriviLarghezzaColonne, so a resized column
    ''' keeps its width on the next load.
    ''' </summary>
    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(griglia)
    End Sub


    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Builds the key as IdCodice &amp; "fe" &amp; AnnoContabile (for IdCodice "123" and year 2024
    ''' that is "123fe2024"), hashes it with MD5 through GetMd5Hash and copies the first 10
    ''' characters of the result to the clipboard.
    ''' </summary>
    Private Sub Label1_DoubleClick(sender As Object, e As EventArgs) Handles Label1.DoubleClick
        Using db As New Welvovik0.DBWelvovik

            Dim tracciaFE = New TracciaFE()

            tracciaFE = Funzioni.DeserializeXMLtoObject(Of TracciaFE)(parametriobj.traccia_fe)
            ' With no deserialized object there are no fields to build the key from, so the
            ' clipboard is left unchanged.
            If Not tracciaFE Is Nothing Then
                Clipboard.Clear()
                Dim idcodice = tracciaFE.IdCodice, annocontabile = tracciaFE.AnnoContabile
                Dim chiave = idcodice & "fe" & annocontabile

                Dim result As String = ""
                Dim inputText As String = chiave
                Using md5Hash As MD5 = MD5.Create()
                    result = GetMd5Hash(md5Hash, inputText)
                End Using
                Clipboard.SetText(Strings.Left(result, 10))


            End If
        End Using
    End Sub

    ''' <summary>
    ''' Fills the grid from the company data in ParametriObj plus fixed values; since VB names are
    ''' not case sensitive, this is the same ParametriObj used by salva.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MsgBox("Confermi l'operazione di import?", vbQuestion + vbYesNo) = vbNo Then Exit Sub

        ' Current edits are saved first, so what the grid held before the import is kept in the
        ' database.
        Call salva()

        Dim tracciaFE = New TracciaFE()

        Dim nomefile As String = My.Application.Info.DirectoryPath & "\assets\traccia_fe.xml"

        ' The accounting year is set to the current calendar year.
        tracciaFE.AnnoContabile = Today.Year
        tracciaFE.Denominazione = ParametriObj.RagioneSoc
        tracciaFE.IdCodice = ParametriObj.PartitaIva
        tracciaFE.CodiceFiscale = ParametriObj.codicefiscale
        tracciaFE.Indirizzo = ParametriObj.Indirizzo
        tracciaFE.CAP = ParametriObj.cap
        tracciaFE.Comune = ParametriObj.città
        tracciaFE.EsigibilitaIva = "I"
        tracciaFE.IdPaese = "IT"
        tracciaFE.Provincia = ParametriObj.provincia
        tracciaFE.RegimeFiscale = "RF01"
        tracciaFE.IdTrasmittente = "01234567890"
        tracciaFE.Nazione = "IT"

        ' Values go only into the grid cells; they reach the stored XML the next time salva runs,
        ' for example when closing through btn_chiudi.
        For Each row As DataGridViewRow In griglia.Rows
            If Not row.IsNewRow AndAlso Not String.IsNullOrEmpty(row.Cells(0).Value?.ToString()) Then

                Dim propertyName As String = row.Cells(0).Value.ToString()
                Dim propertyValue As String = GetType(FatturaElettronicaLocal.TracciaFE).GetProperty(propertyName)?.GetValue(tracciaFE)?.ToString()
                ' Only non-empty values overwrite a cell, so rows the import leaves unset, such as
                ' Telefono or Email, keep what the user had entered.
                If propertyValue <> "" Then
                    row.Cells(1).Value = propertyValue
                End If
            End If
        Next


    End Sub
End Class
