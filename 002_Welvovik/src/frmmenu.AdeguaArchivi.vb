' Wires the Parametri menu item on frmmenu so that each click runs AdeguaArchivi with no
' arguments, ignoring the sender and event data.
Imports System.Data.OleDb
Imports System.Web
Imports System.Data.SqlClient
Imports MySql.Data
Imports MySql.Data.MySqlClient

Partial Public Class frmmenu
    Inherits System.Windows.Forms.Form

    Private Sub ParametriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParametriToolStripMenuItem.Click
        AdeguaArchivi()
    End Sub

End Class
