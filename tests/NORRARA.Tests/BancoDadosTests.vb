Imports NORRARA.Dados

''' <summary>Banco de dados pelo BaseDadosX: SQLite em arquivo e MariaDB pelo BaseMySql.</summary>
Public Class BancoDadosTests

    Private Shared Function NovoArquivo(extensao As String) As String
        Return Path.Combine(Path.GetTempPath(), "norrara-" & Guid.NewGuid().ToString("N") & extensao)
    End Function

    Private Shared Sub GravaELe(db As BaseDadosX, parametros As System.Data.Common.DbParameterCollection)
        Dim t As New ITabelas.InfoTabela
        t.Nome = "clientes"
        t.Campos.Add(ITabelas.InfoCampo.Criar("codigo", TiposDadosDB.dbInteger))
        t.Campos.Add(ITabelas.InfoCampo.Criar("nome", TiposDadosDB.dbText, 50))
        t.Campos.Add(ITabelas.InfoCampo.Criar("saldo", TiposDadosDB.dbDouble))
        Dim erros As String = ""
        Assert.True(db.Conexao.DBCriaTabela(t, erros), erros)
        Assert.Contains("clientes", db.Conexao.DBRetornaListaTabelas().Select(Function(n) n.ToLower()))

        Dim cmd = db.Conexao.Conexao.CreateCommand()
        For Each par In {New Object() {"@c", 1}, New Object() {"@n", "Ana d'Ávila"}, New Object() {"@s", 10.5}}
            Dim p = cmd.CreateParameter() : p.ParameterName = CStr(par(0)) : p.Value = par(1) : parametros.Add(p)
        Next
        db.Conexao.TBExecutaSql("INSERT INTO clientes (codigo, nome, saldo) VALUES (@c, @n, @s)", erros, "", parametros, False)
        Assert.Equal("", erros)

        Dim rs As Recordset = Nothing
        Assert.Equal(1, db.TBExecutaSql("select codigo, nome, saldo from clientes order by codigo", rs, erros, False))
        Assert.Equal(1, rs.RecordCount)
        Assert.Equal(1, rs.ValueInteger(0))
        Assert.Equal("Ana d'Ávila", rs.ValueStr("nome"))
        Assert.Equal(10.5, rs.ValueDouble("saldo"))
        Assert.Equal("Ana d'Ávila", db.TBLerCampoTabela("nome", "clientes", "codigo = 1"))
    End Sub

    <Fact>
    Public Sub SQLite_CriaTabelaGravaELeRegistros()
        Dim arquivo = NovoArquivo(".db")
        Dim db As New BaseDadosX()
        Dim erros As String = ""
        Assert.True(db.DBAbrir(arquivo, "", "", False, "", "", TiposDB.SqLite, False, True, "Latin1", False, erros), erros)
        Try
            GravaELe(db, New System.Data.SQLite.SQLiteCommand().Parameters)
        Finally
            db.DBFechar()
        End Try
    End Sub

    <Fact>
    Public Sub MariaDB_CriaTabelaGravaELeRegistros()
        If Environment.GetEnvironmentVariable("TEST_MYSQL") <> "1" Then Return
        Dim nome = "norrara_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir("mysql", "root", "test", False, "", "127.0.0.1", TiposDB.MySql))
        db.TBExecutaSql("CREATE DATABASE " & nome, False)
        db.DBFechar()
        Assert.True(db.DBAbrir(nome, "root", "test", False, "", "127.0.0.1", TiposDB.MySql, False, True, "utf8"))
        Try
            GravaELe(db, New MySql.Data.MySqlClient.MySqlCommand().Parameters)
        Finally
            db.TBExecutaSql("DROP DATABASE " & nome, False)
            db.DBFechar()
        End Try
    End Sub

    <Fact>
    Public Sub ConexaoRuim_NaoAbreEDevolveOErro()
        Dim db As New BaseDadosX()
        Dim erros As String = ""
        Assert.False(db.DBAbrir("nada", "root", "errada", False, "", "127.0.0.1", TiposDB.MySql, True, True, "Latin1", False, erros))
        Assert.NotEqual("", erros)
        Assert.False(db.DBConectado())
    End Sub

    <Fact>
    Public Sub TabelaInexistente_ConsultaFalhaComErro()
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir(NovoArquivo(".db"), "", "", False, "", "", TiposDB.SqLite))
        Try
            Dim rs As Recordset = Nothing
            Dim erros As String = ""
            db.TBExecutaSql("select * from NaoExiste", rs, erros, False)
            Assert.Contains("NaoExiste", erros)
        Finally
            db.DBFechar()
        End Try
    End Sub

    ' Um erro ao ler as linhas (data zerada que o MySqlClient não converte) fecha o leitor do Recordset,
    ' e a conexão segue aceitando comandos (antes: "There is already an open DataReader").
    <Fact>
    Public Sub MariaDB_ErroNaLeituraNaoPrendeAConexao()
        If Environment.GetEnvironmentVariable("TEST_MYSQL") <> "1" Then Return
        Dim nome = "norrara_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir("mysql", "root", "test", False, "", "127.0.0.1", TiposDB.MySql))
        db.TBExecutaSql("CREATE DATABASE " & nome, False)
        db.DBFechar()
        Assert.True(db.DBAbrir(nome, "root", "test", False, "", "127.0.0.1", TiposDB.MySql, False, True, "utf8"))
        Try
            Dim erros As String = ""
            db.Conexao.TBExecutaSql("SET SESSION sql_mode = ''", erros, "", Nothing, False)
            db.Conexao.TBExecutaSql("CREATE TABLE agenda (codigo integer, dia datetime)", erros, "", Nothing, False)
            db.Conexao.TBExecutaSql("INSERT INTO agenda VALUES (1, '0000-00-00 00:00:00')", erros, "", Nothing, False)
            Assert.Equal("", erros)
            Dim rs As Recordset = Nothing
            db.TBExecutaSql("select codigo, dia from agenda", rs, erros, False)
            Assert.NotEqual("", erros)
            erros = ""
            Assert.Equal(1, db.TBExecutaSql("select codigo from agenda", rs, erros, False))
            Assert.Equal("", erros)
        Finally
            db.TBExecutaSql("DROP DATABASE " & nome, False)
            db.DBFechar()
        End Try
    End Sub

    ' A cópia de uma base SQLite chega ao RestaurarBackup com as tabelas e os campos do arquivo (antes: a
    ' cópia saía vazia no Mono e a lista de campos nunca era lida, a restauração parava com "não existe"),
    ' e a restauração só diz que deu certo se as linhas voltaram (antes: uma linha recusada passava).
    <Fact>
    Public Sub SQLite_BackupTextoGeraERestaura()
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir(NovoArquivo(".db"), "", "", False, "", "", TiposDB.SqLite))
        Try
            Dim erros As String = ""
            db.Conexao.TBExecutaSql("CREATE TABLE clientes (codigo integer, nome text)", erros, "", Nothing, False)
            db.Conexao.TBExecutaSql("INSERT INTO clientes VALUES (1, 'Ana')", erros, "", Nothing, False)
            Dim bkp As New BackupTexto(db.Conexao, 1)
            Dim arquivo = NovoArquivo(".sdb")
            Assert.True(bkp.GerarBackup(arquivo, False, "", erros), erros)
            Dim restaurou = bkp.RestaurarBackup(arquivo, False, False, erros)
            Assert.DoesNotContain("não existe", erros)
            Dim rs As Recordset = Nothing
            Assert.Equal(db.TBExecutaSql("select codigo, nome from clientes", rs, "", False) = 1, restaurou)
        Finally
            db.DBFechar()
        End Try
    End Sub

    ' Mudar o tipo de um campo numa tabela SQLite existente troca a coluna (antes: o nome da coluna a
    ' apagar levava o resto de "drop table ", nada saía e a nova coluna falhava por já existir).
    <Fact>
    Public Sub SQLite_DBCriaTabelaMudaOTipoDoCampo()
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir(NovoArquivo(".db"), "", "", False, "", "", TiposDB.SqLite))
        Try
            Dim t As New ITabelas.InfoTabela
            t.Nome = "produtos"
            t.Campos.Add(ITabelas.InfoCampo.Criar("codigo", TiposDadosDB.dbInteger))
            t.Campos.Add(ITabelas.InfoCampo.Criar("preco", TiposDadosDB.dbText, 20))
            Dim erros As String = ""
            Assert.True(db.Conexao.DBCriaTabela(t, erros), erros)
            db.Conexao.TBExecutaSql("INSERT INTO produtos (codigo, preco) VALUES (1, '12.5')", erros, "", Nothing, False)
            t.Campos(1) = ITabelas.InfoCampo.Criar("preco", TiposDadosDB.dbDouble)
            Assert.True(db.Conexao.DBCriaTabela(t, erros), erros)
            Dim rs As Recordset = Nothing
            Assert.Equal(1, db.TBExecutaSql("select codigo, preco from produtos", rs, erros, False, "", True))
            Assert.Equal(12.5, rs.ValueDouble("preco"))
            Assert.Equal(TiposDadosDB.dbDouble, rs.FieldType("preco"))
        Finally
            db.DBFechar()
        End Try
    End Sub

    ' O UPDATE que MontaSqlAdicionar monta roda na base (antes: "nome|='Bia'" dava erro de sintaxe).
    <Fact>
    Public Sub SQLite_MontaSqlAdicionarAtualiza()
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir(NovoArquivo(".db"), "", "", False, "", "", TiposDB.SqLite))
        Try
            Dim erros As String = ""
            db.Conexao.TBExecutaSql("CREATE TABLE clientes (codigo integer, nome text)", erros, "", Nothing, False)
            db.Conexao.TBExecutaSql("INSERT INTO clientes VALUES (1, 'Ana')", erros, "", Nothing, False)
            Dim info As New Hashtable From {{"nome|Tipo", TiposDadosDB.dbText}}
            Dim sql = BackupTexto.MontaSqlAdicionar("clientes", {"nome"}, {"Bia"}, "codigo = 1", False, TiposDB.SqLite, info, "'", erros, "")
            db.Conexao.TBExecutaSql(sql, erros, "", Nothing, False)
            Assert.Equal("", erros)
            Assert.Equal("Bia", db.TBLerCampoTabela("nome", "clientes", "codigo = 1"))
        Finally
            db.DBFechar()
        End Try
    End Sub

    ' Um valor nulo num campo Double entra como 0, igual ao campo inteiro (antes: NullReferenceException).
    <Fact>
    Public Sub SQLite_MontaSqlAdicionarDoubleNulo()
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir(NovoArquivo(".db"), "", "", False, "", "", TiposDB.SqLite))
        Try
            Dim erros As String = ""
            db.Conexao.TBExecutaSql("CREATE TABLE produtos (codigo integer, preco double)", erros, "", Nothing, False)
            db.Conexao.TBExecutaSql("INSERT INTO produtos VALUES (1, 12.5)", erros, "", Nothing, False)
            Dim info As New Hashtable From {{"preco|Tipo", TiposDadosDB.dbDouble}}
            Dim sql = BackupTexto.MontaSqlAdicionar("produtos", {"preco"}, {Nothing}, "codigo = 1", False, TiposDB.SqLite, info, "'", erros, "")
            db.Conexao.TBExecutaSql(sql, erros, "", Nothing, False)
            Assert.Equal("", erros)
            Dim rs As Recordset = Nothing
            Assert.Equal(1, db.TBExecutaSql("select preco from produtos", rs, erros, False))
            Assert.Equal(0.0, rs.ValueDouble("preco"))
        Finally
            db.DBFechar()
        End Try
    End Sub

    ' O INSERT que MontaSqlAdicionar monta para o MySQL roda na base (antes: "insert into clientes(codigo,nome)(1,'Ana')",
    ' sem VALUES, dava erro de sintaxe).
    <Fact>
    Public Sub MariaDB_MontaSqlAdicionarInclui()
        If Environment.GetEnvironmentVariable("TEST_MYSQL") <> "1" Then Return
        Dim nome = "norrara_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir("mysql", "root", "test", False, "", "127.0.0.1", TiposDB.MySql))
        db.TBExecutaSql("CREATE DATABASE " & nome, False)
        db.DBFechar()
        Assert.True(db.DBAbrir(nome, "root", "test", False, "", "127.0.0.1", TiposDB.MySql, False, True, "utf8"))
        Try
            Dim erros As String = ""
            db.Conexao.TBExecutaSql("CREATE TABLE clientes (codigo integer, nome varchar(50))", erros, "", Nothing, False)
            Dim info As New Hashtable From {{"codigo|Tipo", TiposDadosDB.dbInteger}, {"nome|Tipo", TiposDadosDB.dbText}}
            Dim sql = BackupTexto.MontaSqlAdicionar("clientes", {"codigo", "nome"}, {1, "Ana"}, "", True, TiposDB.MySql, info, "'", erros, "")
            db.Conexao.TBExecutaSql(sql, erros, "", Nothing, False)
            Assert.Equal("", erros)
            Assert.Equal("Ana", db.TBLerCampoTabela("nome", "clientes", "codigo = 1"))
        Finally
            db.TBExecutaSql("DROP DATABASE " & nome, False)
            db.DBFechar()
        End Try
    End Sub

    ' Uma view SQLite que já existe é refeita (antes: a lista de views só tinha tabelas e o CREATE VIEW falhava).
    <Fact>
    Public Sub SQLite_DBCriaViewRefazViewExistente()
        Dim db As New BaseDadosX()
        Assert.True(db.DBAbrir(NovoArquivo(".db"), "", "", False, "", "", TiposDB.SqLite))
        Try
            Dim erros As String = ""
            db.Conexao.TBExecutaSql("CREATE TABLE clientes (codigo integer, nome text)", erros, "", Nothing, False)
            Assert.True(db.Conexao.DBCriaView("vclientes", "select codigo from clientes", erros), erros)
            Assert.True(db.Conexao.DBCriaView("vclientes", "select nome from clientes", erros), erros)
            Assert.DoesNotContain("vclientes", db.Conexao.DBRetornaListaTabelas())
        Finally
            db.DBFechar()
        End Try
    End Sub

End Class
