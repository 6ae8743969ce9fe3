' Implements the MySQL side of BaseDados. DBAbrir and DBAbrirConString open the MySqlConnection,
' record its details in vInfo and send session settings; every other member needs that connection
' to be open. All statements go through TBExecutaSql. It joins the current transaction, can
' rewrite the SQL with DadosUtil.ProcessarSQLMySql, copies parameters and clears the cache. The
' schema members build DDL text for databases, indexes and columns, or read information_schema and
' SHOW INDEX. The field op holds the charset from the last open, and DBCriaBaseDados reuses it.
Imports System.Data.Common
Imports NORRARA.Dados.BaseDados
Imports MySql.Data.MySqlClient
Imports MySql.Data

Namespace Dados
    <Global.System.Security.SecuritySafeCritical()>
    Public NotInheritable Class BaseMySql : Inherits BaseDados

        ''' <summary>
        ''' Charset passed to the last DBAbrir or DBAbrirConString call; DBCriaBaseDados appends it
        ''' to CREATE DATABASE.
        ''' </summary>
        Private op As String = ""

        ''' <summary>
        ''' Builds nothing; the connection exists only after DBAbrir or DBAbrirConString.
        ''' </summary>
        Sub New()

        End Sub

        ''' <summary>
        ''' Builds a connection string from the parts, closes any previous connection, opens a new
        ''' one, fills vInfo and sends the session settings. Returns DBConectado on success; any
        ''' exception returns False with its message in ErrosRetorno. The timeout defaults to 720
        ''' seconds.
        ''' </summary>
        Public Overrides Function DBAbrir(ByVal Servidor As String, ByVal NomeBaseDados As String, ByVal Usuario As String, ByVal Senha As String, Optional ByVal SegundosTimeOut As Integer = 720, Optional ByRef ErrosRetorno As String = "", Optional ByVal IniciarPadroesConexao As Boolean = True, Optional ByVal CharSet As String = "utf8", Optional ByVal CaseSensitive As Boolean = False) As Boolean

            Try

                ' Stored before anything can throw, so op changes even when the open fails.
                op = CharSet

                ' An empty name falls back to the server's own "mysql" schema, so a connection can
                ' be made before the target database exists.
                If NomeBaseDados = String.Empty Then NomeBaseDados = "mysql"

                Me.bCaseSensitive = CaseSensitive

                '### Cria a ConnectionString
                Dim b As New DbConnectionStringBuilder

                ' Both key spellings carry the same timeout, so the driver gets it whichever
                ' spelling it reads.
                b.Add("Connection Timeout", SegundosTimeOut)
                b.Add("Connect Timeout", SegundosTimeOut)
                b.Add("Server", Servidor)

                b.Add("Database", NomeBaseDados)
                b.Add("Uid", Usuario)
                b.Add("Pwd", Senha)
                '###

                '### Abre a conexão
                Me.DBFechar()

                ' Replaces the connection closed just above. The string must be assigned before
                ' Open, which reads it.
                Me.vConexao = New MySqlConnection
                Me.vConexao.ConnectionString = b.ConnectionString
                Me.vConexao.Open()
                '###

                '### Variaveis ao conectar no banco
                Me.vInfo.Servidor = Servidor
                ' Keeps the parts so later members (for example DBAlterarSenha, which reads
                ' Info.Usuario) know who is connected.
                Me.vInfo.BaseDados = NomeBaseDados
                Me.vInfo.Usuario = Usuario
                Me.vInfo.Senha = Senha
                Me.vInfo.Tipo = TiposBaseDados.MySql
                Me.vInfo.CaseSensitive = CaseSensitive
                Me.vInfo.CharSet = CharSet

                ' Cleared to show the connection was built from parts; DBAbrirConString stores the
                ' full string instead.
                Me.vInfo.Driver = String.Empty
                Me.vInfo.ConnectionString = String.Empty
                '###

                Dim cmd As MySqlCommand = Me.vConexao.CreateCommand

                '### Padrões de conexão
                If IniciarPadroesConexao = True Then

                    ' Replaces the whole sql_mode with this one flag. Backslashes become ordinary
                    ' characters, so a quote is escaped only by doubling it, as DBAlterarSenha
                    ' does.
                    cmd.CommandText = "set sql_mode = 'NO_BACKSLASH_ESCAPES'"
                    cmd.ExecuteNonQuery()

                    ' Turns off reference checks for this session only, so tables can be changed
                    ' or filled in any order.
                    cmd.CommandText = "SET FOREIGN_KEY_CHECKS=0;"
                    cmd.ExecuteNonQuery()

                    ' A GLOBAL setting needs an administrative privilege. Its failure is swallowed
                    ' so ordinary users can still connect. The value is 64*1024*1024 = 67,108,864
                    ' bytes.
                    Try
                        cmd.CommandText = "SET GLOBAL max_allowed_packet = 64*1024*1024; "
                        cmd.ExecuteNonQuery()
                    Catch

                    End Try

                End If
                '###

                cmd.CommandText = "SET NAMES " & CharSet
                ' These run even when IniciarPadroesConexao is False. The charset is concatenated
                ' unquoted, so it must be a valid name such as utf8. An invalid one throws after
                ' Open succeeded, and the method returns False.
                cmd.ExecuteNonQuery()

                cmd.CommandText = "SET CHARACTER SET " & CharSet
                cmd.ExecuteNonQuery()

                ' Only the command is released; the connection stays open in vConexao.
                cmd.Dispose()
                cmd = Nothing

                Return Me.DBConectado

            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Returns True at once if the database exists. Otherwise the name is lowercased and
        ''' trimmed and created with the charset in op. Success means TBExecutaSql left no error
        ''' text, because it reports failure through ErrosRetorno rather than by throwing.
        ''' </summary>
        Public Overrides Function DBCriaBaseDados(ByVal NomeBaseDados As String, Optional ByRef ErrosRetorno As String = "") As Boolean

            If Me.DBBaseDadosExiste(NomeBaseDados) = True Then Return True

            ' Cleared so the final test reflects only the CREATE statement.
            ErrosRetorno = String.Empty
            '### Cria a base de dados
            Me.TBExecutaSql("create database " & NomeBaseDados.ToLower.Trim & " CHARACTER SET " & op, ErrosRetorno, String.Empty, Nothing, False)
            '###

            Return String.IsNullOrWhiteSpace(ErrosRetorno)

        End Function

        ''' <summary>
        ''' Returns the distinct lowercased index names of every table in the current database
        ''' (DATABASE()). Returns an empty array when the query brings back nothing.
        ''' </summary>
        Friend Overrides Function ListaNomesIndices() As String()

            Dim rs As Recordset = Nothing
            Dim lista As New List(Of String)

            ' The Recordset overload fills rs by reference. The loop runs only when that call
            ' returns more than zero.
            If Me.TBExecutaSql("SELECT DISTINCT lower(index_name) FROM information_schema.statistics WHERE table_schema = DATABASE();", rs, String.Empty, String.Empty, Nothing, False) > 0 Then
                Do While rs.EOF = False
                    lista.Add(rs.Value(0).ToString)
                    rs.MoveNext()
                Loop
                rs = Nothing
            End If

            Return lista.ToArray

        End Function

        ''' <summary>
        ''' Nome e tipo (BASE TABLE ou VIEW) de cada tabela da base aberta, nas duas colunas que DBRetornaListaTabelas e
        ''' ListaViews leem.
        ''' </summary>
        Friend Overrides Function LerSchema(ByVal NomeTabela As String) As DbDataReader

            ' The reader is returned open, and the caller must close it. CType of Nothing yields
            ' Nothing, so with no open transaction the command runs on its own.
            Dim cmd As MySqlCommand = CType(Me.vConexao, MySqlConnection).CreateCommand
            cmd.Transaction = CType(Me.TransacaoAtual, MySqlTransaction)
            cmd.CommandText = "SELECT table_name, table_type FROM information_schema.tables WHERE table_schema = DATABASE()"
            Return cmd.ExecuteReader

        End Function

        ''' <summary>
        ''' Lists every schema the user can see, the server's own schemas included.
        ''' </summary>
        Public Overrides Function DBRetornaListaBaseDados() As String()

            Dim rs As Recordset = Nothing
            Dim lista As New List(Of String)

            If Me.TBExecutaSql("SELECT schema_name FROM information_schema.schemata;", rs, String.Empty, String.Empty, Nothing, False) > 0 Then
                Do While rs.EOF = False
                    lista.Add(rs.Value(0).ToString)
                    rs.MoveNext()
                Loop
                rs = Nothing
            End If

            Return lista.ToArray

        End Function

        ''' <summary>
        ''' Runs a non-query on the open connection and returns the affected row count, or -1 on any
        ''' failure. SQLPosProcessada returns the text actually sent. The cache is cleared after
        ''' each successful statement.
        ''' </summary>
        Public Overrides Function TBExecutaSql(ByVal SQL As String, Optional ByRef ErrosRetorno As String = "", Optional ByRef SQLPosProcessada As String = "", Optional ByVal parametrosSql As DbParameterCollection = Nothing, Optional ByVal ProcessarSQL As Boolean = True) As Integer

            Try

                ' The wake-up failure is thrown so it shares the catch below and also returns -1.
                If Me.AcordarConexao(ErrosRetorno) = False Then Throw New Exception(ErrosRetorno)

                Dim cmd As MySqlCommand = Me.vConexao.CreateCommand
                cmd.Transaction = CType(Me.TransacaoAtual, MySqlTransaction)

                cmd.CommandType = CommandType.Text

                '### Troca os parâmetros que vem no formato SQL SERVER pela correta do MySQL
                If ProcessarSQL = True Then
                    ' Internal DDL calls pass ProcessarSQL False so their statements go out
                    ' unchanged. Callers' SQL is rewritten by ProcessarSQLMySql using the case
                    ' flag from the last open.
                    SQLPosProcessada = DadosUtil.ProcessarSQLMySql(SQL, Me.bCaseSensitive)
                Else
                    SQLPosProcessada = SQL
                End If
                cmd.CommandText = SQLPosProcessada
                '###

                '### Parâmetros no Comando SQL
                If parametrosSql IsNot Nothing Then
                    ' WebDbParameter values are converted to MySqlParameter. Any other collection
                    ' is added item by item, so its items must be ones the MySQL command accepts.
                    If TypeOf parametrosSql Is NORRARA.Dados.WebDbClient.WebDbParameterCollection Then
                        For Each p As NORRARA.Dados.WebDbClient.WebDbParameter In parametrosSql
                            cmd.Parameters.Add(p.ToMySqlParameter)
                        Next
                    Else
                        For Each p As DbParameter In parametrosSql
                            cmd.Parameters.Add(p)
                        Next
                    End If
                End If
                '###

                Dim retorno As Integer = cmd.ExecuteNonQuery

                '### Limpando cache
                Me.LimparCache()
                '###

                Return retorno

            Catch ex As Exception
                ' The message carries the original SQL, not the processed text. Example: "Table
                ' 'x' doesn't exist : SELECT * FROM x)".
                ErrosRetorno = ex.Message & " : " & SQL & ")"
                ' -1 separates failure from a statement that affected 0 rows.
                Return -1
            End Try

        End Function

        ''' <summary>
        ''' Tries both MySQL forms of dropping an index with lowercased names. Errors go to a
        ''' throwaway string, so a missing index is silently accepted, and the second form simply
        ''' fails if the first succeeded.
        ''' </summary>
        Friend Overrides Sub ApagarIndice(ByVal NomeTabela As String, ByVal NomeIndice As String)

            Dim strSql As String

            strSql = "DROP INDEX " & NomeIndice.ToLower & " ON " & NomeTabela.ToLower
            Me.TBExecutaSql(strSql, String.Empty, String.Empty, Nothing, False)

            strSql = "ALTER TABLE " & NomeTabela.ToLower & " DROP INDEX " & NomeIndice.ToLower
            Me.TBExecutaSql(strSql, String.Empty, String.Empty, Nothing, False)

        End Sub

        ''' <summary>
        ''' Optionally drops the old index first. Semicolon field lists become comma lists, for
        ''' example "id;nome" gives "(id,nome)". Errors from the statement come back only through
        ''' ErrosRetorno. The False result is reserved for exceptions thrown in this method.
        ''' </summary>
        Public Overrides Function TBCriaIndice(ByVal NomeTabela As String, ByVal NomeIndice As String, ByVal CamposIndice As String, ByVal Primario As Boolean, Optional ByVal ApagarAntes As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean

            Try

                If ApagarAntes = True Then Me.ApagarIndice(NomeTabela, NomeIndice)

                Dim strSql As String = String.Empty
                If Primario = True Then
                    ' Primario produces a UNIQUE index, matching ListarIndices, which sets
                    ' Primario when Non_unique is 0.
                    strSql = "CREATE UNIQUE INDEX " & NomeIndice.ToLower & " ON " & NomeTabela.ToLower & "(" & CamposIndice.Replace(";"c, ","c) & ")"
                Else
                    strSql = "CREATE INDEX " & NomeIndice.ToLower & " ON " & NomeTabela.ToLower & "(" & CamposIndice.Replace(";"c, ","c) & ")"
                End If

                Me.TBExecutaSql(strSql, ErrosRetorno, String.Empty, Nothing, False)

                Return True

            Catch ex As Exception
                ErrosRetorno = ex.Message & vbNewLine & "Tabela: " & NomeTabela & vbNewLine & "Índice: " & NomeIndice & vbNewLine
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Maps the type enum to a MySQL column type. dbText returns a bare varchar, and callers
        ''' append "(Tamanho)". Unlisted types give an empty string.
        ''' </summary>
        Friend Overrides Function NomeTipoSql(ByVal TipoDados As TiposDadosDB) As String

            Select Case TipoDados
                Case IRecordset.TiposDadosDB.dbAutoIncrement
                    ' This is a full column definition with its key. TBAtualizaCampo therefore
                    ' writes auto-increment columns itself and never sizes them.
                    Return "int NOT NULL AUTO_INCREMENT PRIMARY KEY"
                Case IRecordset.TiposDadosDB.dbByte
                    Return "decimal(1,0)"
                Case IRecordset.TiposDadosDB.dbDate
                    Return "datetime"
                Case IRecordset.TiposDadosDB.dbDouble
                    Return "double"
                Case IRecordset.TiposDadosDB.dbInteger
                    Return "int"
                Case IRecordset.TiposDadosDB.dbMemo
                    Return "longtext"
                Case IRecordset.TiposDadosDB.dbObject
                    Return "longblob"
                Case IRecordset.TiposDadosDB.dbText
                    Return "varchar"
                Case Else
                    Return String.Empty
            End Select

        End Function

        ''' <summary>
        ''' Drops every index of the table that includes the field, then drops the column itself.
        ''' The names of the dropped indexes are added to any names passed in and returned through
        ''' indicesEncontrados.
        ''' </summary>
        Friend Overrides Sub AplicaIndice(ByVal NomeTabela As String, ByVal NomeCampo As String, Optional ByRef ErrosRetorno As String = "", Optional ByRef indicesEncontrados() As String = Nothing)

            Dim lst As New List(Of String)
            If indicesEncontrados IsNot Nothing AndAlso indicesEncontrados.Length > 0 Then
                lst.AddRange(indicesEncontrados)
            End If

            Dim listaIndices() As ITabelas.InfoIndice = Me.ListarIndices(NomeTabela, ErrosRetorno)
            If listaIndices IsNot Nothing AndAlso listaIndices.Count > 0 Then

                For Each i As ITabelas.InfoIndice In listaIndices

                    ' Campos is a semicolon list compared in lowercase. For example, Campos
                    ' "Id;Nome" with NomeCampo "nome" matches.
                    If i.Campos.ToLower.Split(";"c).Contains(NomeCampo.ToLower()) = True Then
                        Me.ApagarIndice(NomeTabela, i.Nome)
                        lst.Add(i.Nome)
                    End If

                Next

            End If

            ' Assigned before the column drop, so the names come back even if that drop fails.
            indicesEncontrados = lst.ToArray

            ' Remove a coluna (o SQL da versão base é guardado por chave e não serve aqui).
            Me.TBExecutaSql("ALTER TABLE " & NomeTabela.ToLower & " DROP COLUMN " & NomeCampo.ToLower, ErrosRetorno, String.Empty, Nothing, False)

        End Sub

        ''' <summary>
        ''' Adds a missing column, or redefines one that differs, inside a transaction. A column
        ''' that exists and matches returns True untouched. An existing auto-increment column is
        ''' never altered.
        ''' </summary>
        Protected Overrides Function TBAtualizaCampo(ByVal CampoExisteNoBanco As Boolean, ByVal CampoEstaDiferenteNoBanco As Boolean, ByVal NomeTabela As String, ByVal Campo As String, ByVal TipoCampo As TiposDadosDB, ByVal Tamanho As Integer, ByRef ErrosRetorno As String, ByRef InfoCampoNoBanco As ITabelas.InfoCampo, ByRef listaIndicesApagados() As String) As Boolean

            Try

                If CampoExisteNoBanco = True AndAlso CampoEstaDiferenteNoBanco = False Then Return True

                Dim strDefault As String

                ' Default per type: dates use CarData for both type and default, text-like types
                ' use '', and all others use 0.
                Select Case TipoCampo
                    Case IRecordset.TiposDadosDB.dbDate
                        '### A partir da versão 5.6.5 é permitido ter mais de uma coluna TIMESTAMP default CURRENT_TIMESTAMP
                        strDefault = Me.CarData & " default " & Me.CarData
                    Case IRecordset.TiposDadosDB.dbMemo, IRecordset.TiposDadosDB.dbObject, IRecordset.TiposDadosDB.dbText
                        strDefault = "''"
                    Case Else
                        strDefault = "0"
                End Select

                ' longtext takes no length. For example, dbMemo with 500 yields "longtext default
                ' ''".
                If Tamanho <> 0 AndAlso TipoCampo = IRecordset.TiposDadosDB.dbMemo Then Tamanho = 0

                If CampoExisteNoBanco = False Then '### Não existe o campo no banco de dados

                    ErrosRetorno = String.Empty

                    If TipoCampo = IRecordset.TiposDadosDB.dbAutoIncrement Then
                        Me.TBExecutaSql("ALTER TABLE " & NomeTabela & " ADD " & Campo.ToLower & " int NOT NULL AUTO_INCREMENT PRIMARY KEY", ErrosRetorno, String.Empty, Nothing, False)
                    Else
                        ' For example, dbText with size 50 on field Nome gives "ALTER TABLE t ADD
                        ' nome varchar(50) default ''". A size of zero or less omits the
                        ' parentheses.
                        Me.TBExecutaSql("ALTER TABLE " & NomeTabela & " ADD " & Campo.ToLower & " " & Me.NomeTipoSql(TipoCampo) & If(Tamanho <= 0, String.Empty, "(" & CInt(Tamanho) & ")") & " default " & strDefault, ErrosRetorno, String.Empty, Nothing, False)

                        If ErrosRetorno Is Nothing Then
                            Me.TBExecutaSql("UPDATE " & NomeTabela & " SET " & Campo & "=" & strDefault & " WHERE coalesce(" & Campo & ",-1) = -1", String.Empty, String.Empty, Nothing, False)
                        End If
                    End If

                    ' Success means no error text came back from the ADD.
                    Return String.IsNullOrWhiteSpace(ErrosRetorno)

                Else '### Tipo de campo está errado

                    If TipoCampo = IRecordset.TiposDadosDB.dbAutoIncrement Then Return True

                    If CampoEstaDiferenteNoBanco = True Then

                        If TipoCampo = IRecordset.TiposDadosDB.dbAutoIncrement Then
                            ErrosRetorno = "Não é possível alterar a configuração do campo " & Campo & ", deve ser criado novamente o campo."
                            Return False
                        End If

                        ' If the transaction cannot start, False is returned with its message.
                        If Me.IniciaTransacao(IsolationLevel.ReadUncommitted, False, ErrosRetorno) = False Then Return False

                        ErrosRetorno = String.Empty

                        '### Altera a definição do campo existente
                        Me.TBExecutaSql("ALTER TABLE " & NomeTabela & " CHANGE " & Campo.ToLower & " " & Campo.ToLower & " " & Me.NomeTipoSql(TipoCampo) & If(Tamanho <= 0, String.Empty, "(" & CInt(Tamanho) & ")") & " default " & strDefault, ErrosRetorno, String.Empty, Nothing, False)
                        ' On failure the transaction is cancelled, and any cancel error is
                        ' appended after the ALTER error.
                        If String.IsNullOrWhiteSpace(ErrosRetorno) = False Then

                            Dim erroCancTran As String = String.Empty
                            Me.CancelaTransacao(erroCancTran)

                            ErrosRetorno &= " " & erroCancTran

                            Return False

                        End If

                        ' The result is that of committing.
                        Return Me.FinalizaTransacao(ErrosRetorno)

                    End If

                End If

                Return False

            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends one OPTIMIZE TABLE with every table name joined by commas; names containing spaces
        ''' are wrapped in double quotes. For example, {"a","b c"} gives: OPTIMIZE TABLE a,"b c".
        ''' </summary>
        Public Overrides Function DBCompactarRepararBancoDados(Optional ByRef ErrosRetorno As String = "") As Boolean

            Dim tabelas() As String = Me.DBRetornaListaTabelas.ToArray

            '### Insere aspas duplas nas tabelas com espaço no nome
            Dim count As Integer = tabelas.Length - 1
            For p1 As Integer = 0 To count
                If tabelas(p1).Contains(" ") Then
                    tabelas(p1) = """" & tabelas(p1) & """"
                End If
            Next
            '###

            ErrosRetorno = String.Empty

            Me.TBExecutaSql("OPTIMIZE TABLE " & Join(tabelas, ","), ErrosRetorno, String.Empty, Nothing, False)

            Return String.IsNullOrWhiteSpace(ErrosRetorno)

        End Function

        Public Overrides Function DBAlterarSenha(ByVal SenhaNova As String) As Boolean

            Dim retorno As String = String.Empty

            ' Nothing becomes an empty password, and single quotes are doubled, for example a'b
            ' becomes 'a''b'. That matches the NO_BACKSLASH_ESCAPES mode set on open. True means
            ' no error text came back.
            Me.TBExecutaSql("SET PASSWORD FOR " & Me.Info.Usuario & "@'localhost'=PASSWORD('" & If(SenhaNova, String.Empty).Replace("'", "''") & "');", retorno, String.Empty, Nothing, False)

            Return String.IsNullOrWhiteSpace(retorno)

        End Function

        ''' <summary>
        ''' Opens from a caller-supplied string, then parses the same string to fill vInfo. Unlike
        ''' DBAbrir, it has no fallback database, makes no max_allowed_packet attempt, and keeps the
        ''' string in vInfo.ConnectionString.
        ''' </summary>
        Public Overrides Function DBAbrirConString(ByVal ConnectionString As String, Optional ByRef ErrosRetorno As String = "", Optional ByVal IniciarPadroesConexao As Boolean = True, Optional ByVal CharSet As String = "utf8", Optional ByVal CaseSensitive As Boolean = False) As Boolean

            Try

                op = CharSet

                Me.bCaseSensitive = CaseSensitive

                '### Abre a conexão
                Me.DBFechar()

                Me.vConexao = New MySqlConnection
                Me.vConexao.ConnectionString = ConnectionString
                Me.vConexao.Open()
                '###

                '### Variaveis ao conectar no banco
                Dim b As New DbConnectionStringBuilder
                ' Parsed only after Open succeeds. Only the keys Server, Database, Uid and Pwd are
                ' read back.
                b.ConnectionString = ConnectionString
                Me.vInfo.Servidor = Validacoes.NaoNulo(b("Server"), String.Empty, False)
                Me.vInfo.BaseDados = Validacoes.NaoNulo(b("Database"), String.Empty, False)
                Me.vInfo.Usuario = Validacoes.NaoNulo(b("Uid"), String.Empty, False)
                Me.vInfo.Senha = Validacoes.NaoNulo(b("Pwd"), String.Empty, False)

                Me.vInfo.Driver = String.Empty
                b = Nothing

                Me.vInfo.Tipo = TiposBaseDados.MySql
                Me.vInfo.CaseSensitive = CaseSensitive
                Me.vInfo.CharSet = CharSet
                Me.vInfo.ConnectionString = ConnectionString
                '###

                Dim cmd As MySqlCommand = Me.vConexao.CreateCommand

                '### Padrões de conexão
                If IniciarPadroesConexao = True Then

                    ' Same defaults as DBAbrir, minus the global packet size.
                    cmd.CommandText = "set sql_mode = 'NO_BACKSLASH_ESCAPES'"
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = "SET FOREIGN_KEY_CHECKS=0;"
                    cmd.ExecuteNonQuery()

                End If
                '###

                cmd.CommandText = "SET NAMES " & CharSet
                ' Runs whatever IniciarPadroesConexao says, with the charset unquoted.
                cmd.ExecuteNonQuery()

                cmd.CommandText = "SET CHARACTER SET " & CharSet
                cmd.ExecuteNonQuery()

                cmd.Dispose()
                cmd = Nothing

                Return Me.DBConectado

            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return False
            End Try

        End Function

        ''' <summary>
        ''' SHOW INDEX returns one row per column of each index. Rows sharing a Key_name are merged
        ''' into one InfoIndice with semicolon-joined Campos. For example, ix on (a,b) gives "a" and
        ''' then "a;b". Any exception returns an empty array.
        ''' </summary>
        Friend Overrides Function ListarIndices(ByVal NomeTabela As String, Optional ByRef ErrosRetorno As String = "") As ITabelas.InfoIndice()

            Try

                Dim lst As New List(Of ITabelas.InfoIndice)

                Dim sSql As String = "SHOW INDEX FROM " & NomeTabela
                Dim rs As Recordset = Nothing

                If Me.TBExecutaSql(sSql, rs, ErrosRetorno, String.Empty, Nothing, False) > 0 Then

                    Do While rs.EOF = False

                        Dim nomeIndice As String = rs.Value("Key_name").ToString
                        Dim camposIndice As String = String.Empty

                        For Each i As ITabelas.InfoIndice In lst
                            ' The match ignores case. Leaving the loop right after Remove avoids
                            ' enumerating a list that was just changed.
                            If nomeIndice.Equals(i.Nome, StringComparison.InvariantCultureIgnoreCase) = True Then
                                lst.Remove(i)
                                camposIndice = i.Campos
                                Exit For
                            End If
                        Next

                        Dim index As New ITabelas.InfoIndice
                        index.Nome = rs.Value("Key_name").ToString
                        index.Primario = rs.ValueInteger("Non_unique") = 0
                        ' The merged entry is re-added at the end, so a multi-column index ends up
                        ' after the ones read since its first row.
                        index.Campos = camposIndice & If(camposIndice.Length = 0, String.Empty, ";") & rs.Value("Column_name").ToString

                        lst.Add(index)

                        rs.MoveNext()

                    Loop

                    rs = Nothing

                End If

                Return lst.ToArray

            Catch ex As Exception
                ErrosRetorno = ex.Message
                Return New ITabelas.InfoIndice() {}
            End Try

        End Function

    End Class

End Namespace
