Imports ADODB
''' <summary>
''' Etichette con barcode degli articoli della lista di vendita/acquisto aperta: una per ogni
''' pezzo, disposte sul foglio da EtichetteStampa secondo il file dei parametri etichetta.
''' </summary>
Partial Public Class frmarticoloscaricoetichette
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built by the print button and read by PrintPage, so both must be set before
    ''' PrintDocument1.Print runs.
    ''' </summary>
    Dim etichette As EtichetteStampa
    Dim lista As List(Of EtichetteStampa.RigaEtichetta)

    Private Sub frmarticoloscaricoetichette_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The same parameters file that the label-parameters form edits.
        nomefile.Text = My.Application.Info.DirectoryPath & "\assets\etichette.txt"
        ' Clears any existing columns before the four used by the print handler are added by name.
        griglia.ColumnCount = 0
        griglia.Columns.Add("codicebarre", "Codice barre")
        griglia.Columns.Add("descrizione", "Descrizione")
        griglia.Columns.Add("prezzo", "Prezzo")
        griglia.Columns.Add("copie", "Copie")
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        ' The left join keeps sale lines without an article record, whose barcode then comes back
        ' null. Ordering by idpos follows the list order.
        cmd.CommandText = "select vendite.codice,magazz.codicebarre,vendite.descrizione,vendite.prezzo_unitario,vendite.quantità from vendite left join magazz on magazz.id=vendite.idarticolo " &
            "where vendite.tipooperazione=? and vendite.cassan=? and vendite.sottocassan=? order by vendite.idpos"
        ' ADODB parameters are positional: type, terminal and sub-till must be appended in the
        ' order of the placeholders.
        cmd.Parameters.Append(cmd.CreateParameter("tipo", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, TipoOperazioneV_A))
        cmd.Parameters.Append(cmd.CreateParameter("cassan", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, Cassan))
        cmd.Parameters.Append(cmd.CreateParameter("sottocassan", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, Sottocassan))
        Dim rs As New Recordset
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            ' Senza codice a barre in anagrafica l'etichetta porta il codice articolo.
            Dim codice As String = NullotoVuoto(rs.Fields("codicebarre").Value)
            If codice = "" Then codice = NullotoVuoto(rs.Fields("codice").Value)
            ' CInt rounds to the nearest even number, so a quantity of 2.5 gives 2 copies and 3.5
            ' gives 4. A null quantity gives 0.
            griglia.Rows.Add(codice, rs.Fields("descrizione").Value, Format(Nulloto0(rs.Fields("prezzo_unitario").Value), sformato), CInt(Nulloto0(rs.Fields("quantità").Value)))
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click
        ' Checked here because the EtichetteStampa constructor is given this path.
        If Not IO.File.Exists(nomefile.Text) Then
            MsgBox("File parametri etichetta " & nomefile.Text & " non trovato.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        etichette = New EtichetteStampa(nomefile.Text)
        lista = New List(Of EtichetteStampa.RigaEtichetta)
        For Each r As DataGridViewRow In griglia.Rows
            ' One label per copy. A copies value of 0 or less adds none for that row.
            For n As Integer = 1 To CInt(CdblX(r.Cells("copie").Value))
                ' The only text line on the label is the description. The price is the grid text
                ' with "€ " in front, and there is no struck-through price.
                lista.Add(New EtichetteStampa.RigaEtichetta With {.Codice = Convert.ToString(r.Cells("codicebarre").Value), .Rigas = New List(Of String) From {Convert.ToString(r.Cells("descrizione").Value)}, .Prezzo = "€ " & Convert.ToString(r.Cells("prezzo").Value), .PrezzoBarrato = ""})
            Next
        Next
        ' With no labels to print, nothing is sent to the printer.
        If lista.Count = 0 Then Exit Sub
        ' An empty printer name in Parametri leaves the printer set on PrintDocument1.
        If NullotoVuoto(Parametri("nomestampanteetichette").Value) <> "" Then PrintDocument1.PrinterSettings.PrinterName = Parametri("nomestampanteetichette").Value
        PrintDocument1.Print()
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The start row and start column typed by the user go through CdblX and CInt. Text that is
        ' not a number therefore ends up as whatever CdblX returns.
        etichette.StampaEtichette(lista, e, CInt(CdblX(iniziariga.Text)), CInt(CdblX(iniziacolonna.Text)))
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

End Class
