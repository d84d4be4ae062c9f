Imports System.ComponentModel

Public Class FrmElenco
    ' Cosa apre il doppio clic su una riga: lo impostano i chiamanti ("anagraficaarticolo", "storico", "155"...).
    Public Flag As String = ""
    ' Documento di cui la griglia mostra il dettaglio (Flag "DaDettaglioFattura").
    Public IdFattura As Long
    ' Movimenti legati alla griglia, aggiornati da frmstoricomodifica.
    Public _entityStoricos As New BindingList(Of Welvovik0.StoricoViewModel)
    ' Maschera che riceve la chiamata scelta (Flag "FRMCHIAMATE_ID").
    Public MYFORM As Object
    ' Modello xlsx della stampa, nella cartella filecampione.
    Public myNomefilecampione As String = "elenco.xlsx"
    Dim DettaglioModificato As Boolean

    ' Il valore della colonna nella riga, 0 se la griglia non ha quella colonna. Il nome si cerca
    ' senza badare a maiuscole ("Id", "id"), come fa .NET e non Mono.
    Private Function IdRiga(riga As Integer, colonna As String) As Long
        For Each c As DataGridViewColumn In griglia.Columns
            If String.Compare(c.Name, colonna, True) = 0 Then Return CdblX(griglia.Rows(riga).Cells(c.Index).Value)
        Next
        Return 0
    End Function

    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Select Case Flag
            Case "anagraficaarticolo"
                If IdRiga(e.RowIndex, "id") = 0 Then Exit Sub
                Dim f As New FrmArticolo
                f.id.Text = IdRiga(e.RowIndex, "id")
                f.ShowDialog()
                f.Dispose()
            Case "storico"
                Dim f As New frmstoricomodifica
                f.Myform = Me
                f.idstorico.Text = CdblX(griglia.Rows(e.RowIndex).Cells(0).Value)
                f.ShowDialog()
                f.Dispose()
            Case "contregistrazione"
                If CdblX(griglia.Rows(e.RowIndex).Cells(0).Value) = 0 Then Exit Sub
                Dim f As New FrmContRegistrazione
                f.id.Text = CdblX(griglia.Rows(e.RowIndex).Cells(0).Value)
                f.ShowDialog()
                f.Dispose()
            Case "155"
                ' Errori formali: la riga porta l'id della fattura.
                If IdRiga(e.RowIndex, "id") <> 0 Then VisualizzaDettaglioFattura(IdRiga(e.RowIndex, "id"))
            Case "NOPERAZIONE"
                If IdRiga(e.RowIndex, "IdNumberFattura") <> 0 Then VisualizzaDettaglioFattura(IdRiga(e.RowIndex, "IdNumberFattura"))
            Case "FRMCHIAMATE"
                Dim f As New frmchiamate
                f.id.Text = IdRiga(e.RowIndex, "id")
                f.ShowDialog()
                f.Dispose()
            Case "FRMCHIAMATEINTERVENTI"
                Dim f As New frmchiamateintervento
                f.id.Text = IdRiga(e.RowIndex, "id")
                f.ShowDialog()
                f.Dispose()
            Case "FRMFOGLIVIAGGIO"
                Dim f As New frmchiamatefoglioviaggio
                f.id.Text = IdRiga(e.RowIndex, "id")
                f.ShowDialog()
                f.Dispose()
            Case "FRMCHIAMATE_ID"
                CType(MYFORM, Form).Controls.Find("idchiamata", True)(0).Text = IdRiga(e.RowIndex, "id")
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Dettaglio di un documento modificabile (frmfatturaddt): la cella cambiata si scrive nella
    ''' riga di fatturearticoli e il totale di riga si ricalcola.
    ''' </summary>
    Private Sub griglia_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellEndEdit
        If Flag <> "DaDettaglioFattura" Or griglia.ReadOnly Then Exit Sub
        Dim idpos As Long = IdRiga(e.RowIndex, "idpos")
        If idpos = 0 Then Exit Sub
        Dim campo As String = griglia.Columns(e.ColumnIndex).Name
        Dim valore As String = Convert.ToString(griglia.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "update fatturearticoli set `" & campo & "`=? where idpos=?"
        Select Case campo.ToLower
            Case "codice", "descrizione", "um"
                cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(valore)), valore))
            Case Else
                cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , CdblX(valore)))
        End Select
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , idpos))
        cmd.Execute()
        griglia.Rows(e.RowIndex).Cells("Prezzo tot.").Value = Format(PrezzoTotaleScontato("fatturearticoli", idpos), SFormato)
        DettaglioModificato = True
    End Sub

    Private Sub FrmElenco_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If DettaglioModificato And IdFattura <> 0 Then RicalcolaTotaledocumento(IdFattura)
        ' Le righe scelte (più di una) restano per frmInventarioReplace.
        If Flag = "anagraficaarticolo" Then
            ListaIdDaSelezionatoFrmElenco.Clear()
            If griglia.SelectedRows.Count > 1 Then
                For Each r As DataGridViewRow In griglia.SelectedRows
                    If IdRiga(r.Index, "id") <> 0 Then ListaIdDaSelezionatoFrmElenco.Add(IdRiga(r.Index, "id"))
                Next
            End If
        End If
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ' Solo le larghezze date dall'utente, non quelle impostate dai chiamanti prima di mostrare.
        If Me.Visible Then ScriviLarghezzaColonne(griglia)
    End Sub

    ' Il modello (elenco.xlsx) ha un segnaposto per colonna dell'elenco più largo (Storico movimenti,
    ' 43 colonne): <<griglia_00>>…<<griglia_25>> in A…Z del primo foglio, <<griglia_26>>…<<griglia_42>>
    ' nel secondo. Stampaxlsx riempie solo quelli delle
    ' colonne che la griglia ha, senza intestazioni: si stampa una copia dell'elenco con le colonne
    ' visibili, le intestazioni come prima riga e almeno 43 colonne.
    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click
        Dim colonne = griglia.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).ToList
        Using copia As New FrmElenco With {.Text = Text}
            copia.RigaBassa.Text = RigaBassa.Text
            copia.griglia.ColumnCount = Math.Max(43, colonne.Count)
            copia.griglia.Rows.Add(colonne.Select(Function(c) CObj(c.HeaderText)).ToArray)
            For Each r As DataGridViewRow In griglia.Rows
                If Not r.IsNewRow Then copia.griglia.Rows.Add(colonne.Select(Function(c) r.Cells(c.Index).Value).ToArray)
            Next
            Stampaxlsx(My.Application.Info.DirectoryPath & "\filecampione\" & myNomefilecampione, copia)
        End Using
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    Private Sub FrmElenco_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
