Imports NORRARA.Dados

''' <summary>
''' BaseDadosX como 004 e 006 o chamam: TBAlteraRegistro (SQLite e MariaDB) e as datas do SQLite
''' (coluna de data criada por DBCriaTabela, literal de CDataDB).
''' </summary>
Public Class AlteracaoEDatasTests

    Private Shared Function NovoSqLite() As BaseDadosX
        Dim db As New BaseDadosX()
        Dim erros As String = ""
        Assert.True(db.DBAbrir(Path.Combine(Path.GetTempPath(), "norrara-" & Guid.NewGuid().ToString("N") & ".db"), "", "", False, "", "", TiposDB.SqLite, False, True, "Latin1", False, erros), erros)
        Return db
    End Function

    Private Shared Sub Executar(db As BaseDadosX, ParamArray comandos() As String)
        For Each sql As String In comandos
            Dim erros As String = ""
            db.Conexao.TBExecutaSql(sql, erros, "", Nothing, False)
            Assert.True(erros = "", sql & ": " & erros)
        Next
    End Sub

    ' TBAlteraRegistro muda só a linha do critério (antes: "WHERE  WHERE", erro de sintaxe).
    Private Shared Sub AlteraALinhaNomeada(db As BaseDadosX)
        Executar(db, "CREATE TABLE clientes (codigo integer, saldo double precision)", "INSERT INTO clientes VALUES (1, 10)", "INSERT INTO clientes VALUES (2, 20)")
        Assert.True(db.TBAlteraRegistro("clientes", "saldo = 99.5", "codigo = 2", False))
        Dim rs As Recordset = Nothing
        Assert.Equal(2, db.TBExecutaSql("select saldo from clientes order by codigo", rs, "", False))
        Assert.Equal(10.0, rs.ValueDouble("saldo"))
        rs.MoveNext()
        Assert.Equal(99.5, rs.ValueDouble("saldo"))
    End Sub

    <Fact>
    Public Sub TBAlteraRegistro_SQLite_AlteraALinhaNomeada()
        Dim db As BaseDadosX = NovoSqLite()
        Try
            AlteraALinhaNomeada(db)
        Finally
            db.DBFechar()
        End Try
    End Sub

    <Fact>
    Public Sub TBAlteraRegistro_MariaDB_AlteraALinhaNomeada()
        If Environment.GetEnvironmentVariable("TEST_MYSQL") <> "1" Then Return
        Dim nome = "norrara_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir("mysql", "root", "test", False, "", "127.0.0.1", TiposDB.MySql))
        db.TBExecutaSql("CREATE DATABASE " & nome, False)
        db.DBFechar()
        Assert.True(db.DBAbrir(nome, "root", "test", False, "", "127.0.0.1", TiposDB.MySql, False, True, "utf8"))
        Try
            AlteraALinhaNomeada(db)
        Finally
            db.TBExecutaSql("DROP DATABASE " & nome, False)
            db.DBFechar()
        End Try
    End Sub

    ' SQLite: DBCriaTabela faz a coluna de data (antes: padrão "#current_date#", erro de sintaxe) e
    ' o literal de CDataDB é aceito e acha a linha gravada (antes: "#2024-05-10#").
    <Fact>
    Public Sub SQLite_ColunaDeDataELiteralCDataDB()
        Dim db As BaseDadosX = NovoSqLite()
        Try
            Dim t As New ITabelas.InfoTabela With {.Nome = "agenda"}
            t.Campos.Add(ITabelas.InfoCampo.Criar("codigo", TiposDadosDB.dbInteger))
            t.Campos.Add(ITabelas.InfoCampo.Criar("dia", TiposDadosDB.dbDate))
            Dim erros As String = ""
            Assert.True(db.Conexao.DBCriaTabela(t, erros), erros)
            Dim dia As String = db.CDataDB(New Date(2024, 5, 10).ToShortDateString())
            Assert.Equal("'2024-05-10'", dia)
            Executar(db, "INSERT INTO agenda (codigo, dia) VALUES (1, " & dia & ")", "INSERT INTO agenda (codigo, dia) VALUES (2, " & db.CDataDB(New Date(2024, 5, 11).ToShortDateString()) & ")")
            Dim rs As Recordset = Nothing
            Assert.Equal(1, db.TBExecutaSql("select codigo from agenda where dia = " & dia, rs, "", False))
            Assert.Equal(1, rs.ValueInteger(0))
        Finally
            db.DBFechar()
        End Try
    End Sub

    ' 5400 segundos são 01:30, 3660 são 01:01 e 3665 são 01:01:05 (antes: os minutos saíam da parte decimal de horas * 60).
    <Fact>
    Public Sub ConvSegundosHora_ContaOsMinutos()
        Assert.Equal("01:30", DataHora.ConvSegundosHora(5400))
        Assert.Equal("01:01", DataHora.ConvSegundosHora(3660))
        Assert.Equal("01:01:05", DataHora.ConvSegundosHora(3665, True))
    End Sub

End Class
