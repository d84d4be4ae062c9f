Imports Newtonsoft.Json

''' <summary>
''' Tabelle > Tabelle varie > Fasce arrotondamenti prezzi: le fasce di prezzo (dal, al escluso) con
''' il multiplo a cui si arrotondano i prezzi ricalcolati con la ricarica bloccata, per categoria o
''' per tutte; le legge Magazz.CalcolaPrezziConRicaricaBloccata da ParametriObj.RicaricheFisseRange.
''' </summary>
Public Class frmFasceArrotondamenti

    Private Sub frmFasceArrotondamenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        griglia.ColumnCount = 0
        griglia.Columns.Add("DalPrezzo", "Dal prezzo")
        griglia.Columns.Add("AlPrezzo", "Al prezzo")
        griglia.Columns.Add("CifreArrotondamento", "Arrotonda a")
        griglia.Columns.Add("Categoria", "Categoria")
        ' Stored bands load only when the JSON is valid. Otherwise the grid starts empty, and
        ' saving replaces the setting with whatever the grid then holds.
        If Funzioni.JsonValido(ParametriObj.RicaricheFisseRange) Then
            ' The values are passed in the same order as the four columns added above.
            For Each r In JsonConvert.DeserializeObject(Of List(Of Welvovik0.RicariceFisseRange))(ParametriObj.RicaricheFisseRange)
                griglia.Rows.Add(r.DalPrezzo, r.AlPrezzo, r.CifreArrotondamento, r.Categoria)
            Next
        End If
    End Sub

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        Dim lista As New List(Of Welvovik0.RicariceFisseRange)
        For Each r As DataGridViewRow In griglia.Rows
            ' The placeholder new row is skipped. Rows with a blank or zero "Arrotonda a" are also
            ' dropped, so clearing that cell removes the band on save.
            If r.IsNewRow Or CdblX(r.Cells("CifreArrotondamento").Value) = 0 Then Continue For
            ' Convert.ToString turns an empty Categoria cell into "", not Nothing.
            lista.Add(New Welvovik0.RicariceFisseRange With {.DalPrezzo = CdblX(r.Cells("DalPrezzo").Value), .AlPrezzo = CdblX(r.Cells("AlPrezzo").Value),
                      .CifreArrotondamento = CdblX(r.Cells("CifreArrotondamento").Value), .Categoria = Convert.ToString(r.Cells("Categoria").Value)})
        Next
        ' The in-memory ParametriObj is updated before the database, so the rest of the program
        ' sees the new bands without reloading parameters.
        ParametriObj.RicaricheFisseRange = JsonConvert.SerializeObject(lista)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "update parametrigenerali set RicaricheFisseRange=? where id=?"
        ' The text parameter is sized to the JSON length, and the id is a 4-byte integer. They are
        ' appended in the order of the ? marks.
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(ParametriObj.RicaricheFisseRange), ParametriObj.RicaricheFisseRange))
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, ParametriObj.id))
        cmd.Execute()
        ' The form closes only after the update has run. Chiudi closes without saving edits.
        Me.Close()
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
