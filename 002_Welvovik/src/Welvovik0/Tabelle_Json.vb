' Stores three string lists as one JSON document in the first row of the tabellejson table. Each
' getter or setter opens a DBWelvovik context and calls InizializzaTabellaJson to seed that row if
' the table is empty. It then deserializes the first row's Campo into TabelleJsonObject. Setters
' replace one list, reserialize the whole object and save it back, so the other two lists survive.
' TabellaInGriglia shows any of these lists in a one-column grid dialog.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.Migrations
Imports Newtonsoft.Json

Namespace Welvovik0
Public Class TabelleJson

    Public Sub InizializzaTabellaJson()
        Using db As New DBWelvovik
        Dim item As TabelleJsonCampo = db.TabelleJsonCampos.FirstOrDefault
        If item Is Nothing Then
            item = New TabelleJsonCampo
            ' A fresh TabelleJsonObject has all three lists as Nothing, so the seed stores them as
            ' JSON nulls.
            item.Campo = JsonConvert.SerializeObject(New TabelleJsonObject(), Newtonsoft.Json.Formatting.Indented)
            db.TabelleJsonCampos.Add(item)
            db.SaveChanges()

        End If
        End Using
    End Sub

    Public Function GetListaTipoDocumentoPartitario() As List(Of String)
        Using db As New DBWelvovik
        ' Seeding uses its own context and saves before the query below, so FirstOrDefault finds a
        ' row even when the table started empty.
        InizializzaTabellaJson()
        Dim item As TabelleJsonCampo = db.TabelleJsonCampos.FirstOrDefault
        Dim valueItem As TabelleJsonObject = JsonConvert.DeserializeObject(Of TabelleJsonObject)(item.Campo)
        Dim lista As List(Of String) = valueItem.TipoDocumentoPartitarios
        ' A null list in the JSON, as right after seeding, comes back as an empty list instead of
        ' Nothing.
        If lista Is Nothing Then lista = New List(Of String)
        Return lista
        End Using
    End Function

    Public Sub SetTipoDocumentoPartitario(lista As List(Of String))
        Using db As New DBWelvovik
        InizializzaTabellaJson()
        Dim item As TabelleJsonCampo = db.TabelleJsonCampos.FirstOrDefault
        Dim valueItem As TabelleJsonObject = JsonConvert.DeserializeObject(Of TabelleJsonObject)(item.Campo)
        valueItem.TipoDocumentoPartitarios = lista
        ' Only the chosen list changes; the other lists round-trip through valueItem, and this
        ' reserialization is not indented, unlike the seed.
        item.Campo = JsonConvert.SerializeObject(valueItem)
        ' item was loaded by this same context, so AddOrUpdate matches it on its ID key and
        ' SaveChanges writes the new Campo.
        db.TabelleJsonCampos.AddOrUpdate(item)
        db.SaveChanges()
        End Using
    End Sub


    Public Function GetListaNomeMagazzinos() As List(Of String)
        Using db As New DBWelvovik
        InizializzaTabellaJson()
        Dim item As TabelleJsonCampo = db.TabelleJsonCampos.FirstOrDefault
        Dim valueItem As TabelleJsonObject = JsonConvert.DeserializeObject(Of TabelleJsonObject)(item.Campo)
        Dim lista As List(Of String) = valueItem.NomeMagazzinos
        If lista Is Nothing Then lista = New List(Of String)
        Return lista
        End Using
    End Function

    Public Sub SetNomeMagazzinos(lista As List(Of String))
        Using db As New DBWelvovik
        InizializzaTabellaJson()
        Dim item As TabelleJsonCampo = db.TabelleJsonCampos.FirstOrDefault
        Dim valueItem As TabelleJsonObject = JsonConvert.DeserializeObject(Of TabelleJsonObject)(item.Campo)
        valueItem.NomeMagazzinos = lista
        item.Campo = JsonConvert.SerializeObject(valueItem)
        db.TabelleJsonCampos.AddOrUpdate(item)
        db.SaveChanges()
        End Using
    End Sub

    Public Function GetListaRicevutoConsegnatos() As List(Of String)
        Using db As New DBWelvovik
        InizializzaTabellaJson()
        Dim item As TabelleJsonCampo = db.TabelleJsonCampos.FirstOrDefault
        Dim valueItem As TabelleJsonObject = JsonConvert.DeserializeObject(Of TabelleJsonObject)(item.Campo)
        Dim lista As List(Of String) = valueItem.RicevutoConsegnatoAltros
        If lista Is Nothing Then lista = New List(Of String)
        Return lista
        End Using
    End Function

    Public Sub SetRicevutoConsegnatos(lista As List(Of String))
        Using db As New DBWelvovik
        InizializzaTabellaJson()
        Dim item As TabelleJsonCampo = db.TabelleJsonCampos.FirstOrDefault
        Dim valueItem As TabelleJsonObject = JsonConvert.DeserializeObject(Of TabelleJsonObject)(item.Campo)
        valueItem.RicevutoConsegnatoAltros = lista
        item.Campo = JsonConvert.SerializeObject(valueItem)
        db.TabelleJsonCampos.AddOrUpdate(item)
        db.SaveChanges()
        End Using
    End Sub

    ''' <summary>
    ''' Records sender in ActControl, then lists each string on its own row of a single column.
    ''' </summary>
    Public Sub TabellaInGriglia(lista As List(Of String), sender As Object)
        Using hFrLi As New FrmListaGen
        ActControl = sender
        hFrLi.Text = "Elenco voci"
        hFrLi.Lista.ColumnCount = 1
        hFrLi.Lista.Columns(0).HeaderText = "Voce"
        hFrLi.Lista.Columns(0).Width = FrmListaGen.Width
        hFrLi.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Dim lin As Int16 = -1
        For Each item As String In lista
            lin += 1
            hFrLi.Lista.Rows.Add()
            hFrLi.Lista(0, lin).Value = item
        Next
        ' lin stays -1 for an empty list, so the dialog opens only when at least one row was
        ' added.
        If lin > -1 Then hFrLi.ShowDialog()
        End Using
    End Sub
End Class

''' <summary>
''' One row of tabellejson, whose Campo holds the whole JSON text; TabelleJson reads and writes only
''' the first row returned.
''' </summary>
<Table("tabellejson")>
Public Class TabelleJsonCampo
    <System.ComponentModel.DataAnnotations.Key>
    Public Property ID() As Integer
    Public Property Campo() As String
End Class

''' <summary>
''' Shape of the JSON in Campo, whose property names are the JSON keys, so renaming one makes
''' existing stored lists deserialize as null.
''' </summary>
Public Class TabelleJsonObject
    Public Property TipoDocumentoPartitarios() As List(Of String)
    Public Property NomeMagazzinos() As List(Of String)
    Public Property RicevutoConsegnatoAltros() As List(Of String)

End Class

End Namespace
