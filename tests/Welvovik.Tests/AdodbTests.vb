Imports ADODB

''' <summary>
''' The ADO layer (stubs/ADODB) as the program uses it: the ODBC-style connection string it builds,
''' recordsets opened on SQL, fields used as their own values through VB's late binder. Each test
''' makes its own scratch tables in database welvovik_test.
''' </summary>
Public Class AdodbTests

    Private Shared Function Apri() As Connection
        ' Built like frmparametriMySql/Module1 build it from parametrimysql.txt.
        Dim conn As New ADODB.Connection
        conn.Open("driver={MySQL ODBC 5.1 Driver};server=127.0.0.1;user=welvovik;database=welvovik_test;port=3306;password=welvovik;option=3")
        Return conn
    End Function

    Private Shared Function Leggi(conn As Connection, sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, conn, 3, 3)
        Return rs.Fields(0).Value
    End Function

    <Fact>
    Public Sub StringaOdbcTradotta()
        Dim conn = Apri()
        Dim rs As New ADODB.Recordset
        rs.Open("select database() as db, cast('0000-00-00' as datetime) as zero, @a:=5 as a", conn, 3, 3)
        Assert.Equal("welvovik_test", rs!db.Value)
        Assert.Equal(5L, CLng(rs!a))
        conn.Close()
    End Sub

    <Fact>
    Public Sub RisultatoVuoto()
        Dim conn = Apri()
        conn.Execute("create table if not exists zz_adodb_vuoto (id int auto_increment primary key, nome varchar(20))")
        Dim rs As New ADODB.Recordset
        rs.Open("select * from zz_adodb_vuoto where id=-1", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Assert.True(rs.BOF)
        Assert.True(rs.EOF)
        Assert.Equal(0, rs.RecordCount)
        Assert.Equal(2, rs.Fields.Count)
        conn.Execute("drop table zz_adodb_vuoto")
        conn.Close()
    End Sub

    <Fact>
    Public Sub AddNewUpdateDaSubitoIlNuovoId()
        Dim conn = Apri()
        conn.Execute("drop table if exists zz_adodb_ins")
        conn.Execute("create table zz_adodb_ins (id int auto_increment primary key, nome varchar(20), qta decimal(10,2) default 7)")
        conn.Execute("insert into zz_adodb_ins (nome) values ('primo')")
        Dim rs As New ADODB.Recordset
        rs.Open("select * from zz_adodb_ins where id=0", conn, 3, 3)
        rs.AddNew()
        rs!nome = "secondo"
        rs.Update()
        Dim id = rs.Fields("id").Value
        Assert.Equal(2, CInt(id))
        Assert.Equal("secondo", Leggi(conn, "select nome from zz_adodb_ins where id=" & id))
        Assert.Equal(7D, CDec(Leggi(conn, "select qta from zz_adodb_ins where id=" & id)))
        conn.Execute("drop table zz_adodb_ins")
        conn.Close()
    End Sub

    <Fact>
    Public Sub UpdateScriveLaRigaPerChiave()
        Dim conn = Apri()
        conn.Execute("drop table if exists zz_adodb_upd")
        conn.Execute("create table zz_adodb_upd (id int auto_increment primary key, nome varchar(20))")
        conn.Execute("insert into zz_adodb_upd (nome) values ('a'), ('a'), ('a')")
        Dim rs As New ADODB.Recordset
        rs.Open("select * from zz_adodb_upd order by id", conn, 3, 3)
        rs.MoveNext()
        rs("nome") = IIf(rs!id = 2, "b", "x")
        rs.Update()
        Assert.Equal(1L, CLng(Leggi(conn, "select count(*) from zz_adodb_upd where nome='b' and id=2")))
        Assert.Equal(2L, CLng(Leggi(conn, "select count(*) from zz_adodb_upd where nome='a'")))
        conn.Execute("drop table zz_adodb_upd")
        conn.Close()
    End Sub

    <Fact>
    Public Sub UpdateSuJoinScriveSoloLaTabellaBase()
        Dim conn = Apri()
        conn.Execute("drop table if exists zz_adodb_jv")
        conn.Execute("drop table if exists zz_adodb_jm")
        conn.Execute("create table zz_adodb_jm (id int auto_increment primary key, descr varchar(20))")
        conn.Execute("create table zz_adodb_jv (idpos int auto_increment primary key, idarticolo int, descr varchar(20))")
        conn.Execute("insert into zz_adodb_jm (id, descr) values (5, 'magazzino')")
        conn.Execute("insert into zz_adodb_jv (idarticolo, descr) values (5, 'riga')")
        Dim rs As New ADODB.Recordset
        rs.Open("select zz_adodb_jv.*, zz_adodb_jm.descr as mdescr, zz_adodb_jm.id as magazz_id from zz_adodb_jv left join zz_adodb_jm on zz_adodb_jm.id=zz_adodb_jv.idarticolo", conn, 3, 3)
        rs!descr = "nuova"
        rs!mdescr = "cambiata"
        rs.Update()
        Assert.Equal("nuova", Leggi(conn, "select descr from zz_adodb_jv"))
        Assert.Equal("magazzino", Leggi(conn, "select descr from zz_adodb_jm"))
        conn.Execute("drop table zz_adodb_jv")
        conn.Execute("drop table zz_adodb_jm")
        conn.Close()
    End Sub

    <Fact>
    Public Sub CampoUsatoComeValore()
        Dim conn = Apri()
        conn.Execute("drop table if exists zz_adodb_val")
        conn.Execute("create table zz_adodb_val (id int auto_increment primary key, nome varchar(20), qta decimal(10,2), flag tinyint(1), nota varchar(20))")
        conn.Execute("insert into zz_adodb_val (nome, qta, flag, nota) values ('pippo', 12.5, 1, null)")
        Dim rs As New ADODB.Recordset
        rs.Open("select * from zz_adodb_val", conn, 3, 3)
        Assert.Equal("pippo-x", rs!nome & "-x")
        Assert.Equal(6.25D, CDec(rs("qta") / 2))
        Assert.Equal(13.5D, CDec(rs!qta + rs!id))
        Assert.True(rs!nome = "pippo")
        Assert.True(If(rs!flag, True, False))
        Assert.Equal(12.5, CDbl(rs!qta))
        Assert.Equal(5, Len(rs!nome))
        ' The IsDBNull helpers take the Field itself.
        Assert.Equal(0D, Nulloto0W(rs!nota))
        Assert.Equal(12.5D, Nulloto0W(rs!qta))
        ' A Field assigned to another field gives its value.
        rs!nota = rs!nome
        rs.Update()
        Assert.Equal("pippo", Leggi(conn, "select nota from zz_adodb_val"))
        conn.Execute("drop table zz_adodb_val")
        conn.Close()
    End Sub

End Class
