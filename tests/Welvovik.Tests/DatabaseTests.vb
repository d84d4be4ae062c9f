Imports System.Configuration
Imports MySqlConnector

' The schema of 002_Welvovik/database, on database welvovik_test (App.config of this project).
Public Class DatabaseTests

    <Fact>
    Public Sub LoSchemaCaricatoHaParametriEAmministratore()
        Using cn As New MySqlConnection(ConfigurationManager.ConnectionStrings("WelvovikDB").ConnectionString)
            cn.Open()
            Dim cmd As New MySqlCommand("select count(*) from parametrigenerali", cn)
            ' The loaded schema must have at least one row of general parameters; only the count
            ' is checked, not the contents.
            Assert.True(CInt(cmd.ExecuteScalar()) >= 1)
            cmd.CommandText = "select tipo from nomiutenti where NomeUTENTE='admin'"
            ' ExecuteScalar returns the first column of the first row, so the admin user must
            ' exist and its tipo must be 1.
            Assert.Equal(1, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub

End Class
