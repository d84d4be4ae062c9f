Imports System.Configuration
Imports System.Data.Entity.Migrations
Imports MySqlConnector
Imports Welvovik.Welvovik0

' The schema of 002_Welvovik/database and the Entity Framework stand-in, through the program's own
' DBWelvovik context, on database welvovik_test (App.config of this project).
Public Class DatabaseTests

    <Fact>
    Public Sub LoSchemaCaricatoHaParametriEAmministratore()
        Using cn As New MySqlConnection(ConfigurationManager.ConnectionStrings("WelvovikDB").ConnectionString)
            cn.Open()
            Dim cmd As New MySqlCommand("select count(*) from parametrigenerali", cn)
            Assert.True(CInt(cmd.ExecuteScalar()) >= 1)
            cmd.CommandText = "select tipo from nomiutenti where NomeUTENTE='admin'"
            Assert.Equal(1, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub DbContextAggiungeLeggeModificaElimina()
        Dim codice As Integer
        Dim idParametri As Integer
        Using db As New DBWelvovik
            db.Database.ExecuteSqlCommand("delete from pagamento where codice={0}", 9901)
            db.Database.ExecuteSqlCommand("delete from parametrigenerali where RagioneSoc like {0}", "TEST DITTA%")
            db.Pagamentos.Add(New Pagamento With {.Codice = 9901, .Descrizione = "TEST RIMESSA", .NRate = 1})
            Dim par As New ParametriObj With {.RagioneSoc = "TEST DITTA", .NumCopDoc = 2}
            db.ParametriObjs.Add(par)
            db.SaveChanges()
            idParametri = par.id
            Assert.True(idParametri > 0)
        End Using
        Using db As New DBWelvovik
            Dim pag = db.Pagamentos.Where(Function(x) x.Descrizione = "TEST RIMESSA").FirstOrDefault
            codice = pag.Codice
            pag.NRate = 3
            db.ParametriObjs.First(Function(x) x.id = idParametri).RagioneSoc = "TEST DITTA 2"
            db.SaveChanges()
        End Using
        Using db As New DBWelvovik
            Assert.Equal(3, db.Pagamentos.Find(codice).NRate)
            Assert.Equal("TEST DITTA 2", db.ParametriObjs.Find(idParametri).RagioneSoc)
            db.Pagamentos.Remove(db.Pagamentos.Find(codice))
            db.ParametriObjs.Remove(db.ParametriObjs.Find(idParametri))
            db.SaveChanges()
        End Using
        Using db As New DBWelvovik
            Assert.False(db.Pagamentos.Any(Function(x) x.Codice = codice))
            Assert.Equal(0, db.ParametriObjs.Count(Function(x) x.id = idParametri))
        End Using
    End Sub

    <Fact>
    Public Sub AddOrUpdateSuChiaveEsistenteAggiorna()
        Using db As New DBWelvovik
            db.Database.ExecuteSqlCommand("delete from pagamento where codice={0}", 9902)
            db.Pagamentos.Add(New Pagamento With {.Codice = 9902, .Descrizione = "TEST BONIFICO"})
            db.SaveChanges()
        End Using
        Using db As New DBWelvovik
            db.Pagamentos.AddOrUpdate(New Pagamento With {.Codice = 9902, .Descrizione = "TEST BONIFICO 30GG"})
            db.SaveChanges()
        End Using
        Using db As New DBWelvovik
            Assert.Equal(1, db.Pagamentos.Count(Function(x) x.Codice = 9902))
            Assert.Equal("TEST BONIFICO 30GG", db.Pagamentos.Find(9902).Descrizione)
            db.Pagamentos.Remove(db.Pagamentos.Find(9902))
            db.SaveChanges()
        End Using
    End Sub

End Class
