' Lets the user edit a list of strings, one per row of a single-column grid. The caller assigns
' lista before showing the form. Load rebuilds the grid from it, and closing writes the grid's
' non-empty rows back into that same list object, so the caller reads the edited values from lista
' afterwards.
Imports Newtonsoft.Json.Linq
Imports System.Runtime.Remoting.Channels

Public Class frmEditListeJson


    ''' <summary>
    ''' Must be set before Load, because RiempiGriglia enumerates it and a Nothing list throws
    ''' there. It is cleared and refilled in place on close.
    ''' </summary>
    Public lista As List(Of String)
    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    Private Sub frmtaglie_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        RiempiGriglia()


    End Sub



    Public Sub RiempiGriglia()

        ' Clearing the rows and then the columns before adding "Voce" lets this run again without
        ' stacking duplicate columns or rows.
        griglia.Rows.Clear()
        griglia.ColumnCount = 0
        griglia.Columns.Add("Voce", "Voce")


        LeggilarghezzaColonne(griglia)
        For Each s As String In lista
            griglia.Rows.Add(s)
        Next


    End Sub

    Private Sub griglia_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellEndEdit

    End Sub
    Private Sub griglia_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellLeave

    End Sub
    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(griglia)
    End Sub

    Private Sub griglia_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles griglia.UserDeletingRow

    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub filtro_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim fr As New FrmElenco


        DuplicaGriglia(griglia, fr.griglia)

        fr.ShowDialog()
        fr.Dispose()

    End Sub


    Private Sub frmEditListeJson_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The list is emptied first and then refilled from the grid, skipping the new-row
        ' placeholder and blank cells. For example, rows "S", "", "M" give lista = {"S", "M"}.
        lista.Clear()
        Dim dvr As DataGridViewRow
        For Each dvr In griglia.Rows
            If dvr.IsNewRow = False Then
                Dim myval As String = CStr(dvr.Cells(0).Value)
                If String.IsNullOrEmpty(myval) = False Then
                    lista.Add(myval)
                End If

            End If
        Next
        Me.Hide()
        e.Cancel = False

    End Sub
End Class
