' Implements the SQL Server side of BaseDados: opening a connection, running statements, and
' reshaping tables, columns, indexes and foreign keys. DBAbrir must succeed first, because the
' other members work through the vConexao and vInfo it fills. Statements that need no recordset go
' through TBExecutaSql, which wakes the connection, joins the current transaction and reports
' failures through ErrosRetorno; several callers check that text instead of the returned count.
' Index work chains ListarIndices, AplicaIndice and ApagarIndice, and TBAtualizaCampo combines
' AplicaIndice with the transaction methods to rebuild a changed column.
Imports System.Data.SqlClient

Namespace Dados
<Security.SecuritySafeCritical>
Public NotInheritable Class BaseSqlServer
    Inherits BaseDados

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Brackets a name for use as a SQL Server identifier and doubles any closing bracket so the
    ''' name cannot end the quote early; a]b becomes [a]]b], and Nothing becomes [].
    ''' </summary>
    Private Shared Function Identificador(nome As String) As String
        Return "[" & If(nome, String.Empty).Replace("]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal by doubling each apostrophe, so O'Neil
    ''' becomes O''Neil; the caller adds the surrounding quotes, and Nothing yields an empty string.
    ''' </summary>
    Private Shared Function TextoSql(valor As String) As String
        Return If(valor, String.Empty).Replace("'", "''")
    End Function

    Public Overrides Function DBAbrir(Servidor As String, NomeBaseDados As String, Usuario As String, Senha As String, Optional SegundosTimeOut As Integer = 720, Optional ByRef ErrosRetorno As String = "", Optional IniciarPadroesConexao As Boolean = True, Optional CharSet As String = "utf8", Optional CaseSensitive As Boolean = False) As Boolean
        Try
            ' An empty database name falls back to master, so the connection can be opened before
            ' any user database is chosen.
            If NomeBaseDados = String.Empty Then NomeBaseDados = "master"
            Dim csB As New Common.DbConnectionStringBuilder
            csB.Add("Connection Timeout", SegundosTimeOut)
            ' Windows authentication is chosen whenever no user name is given; the user and
            ' password keys are still added below.
            csB.Add("Integrated Security", String.IsNullOrEmpty(Usuario))
            csB.Add("Data Source", Servidor)
            csB.Add("Initial Catalog", NomeBaseDados)
            csB.Add("User Id", Usuario)
            csB.Add("Password", Senha)

            ' Any previous connection is closed before vConexao is replaced, so only one
            ' connection is held at a time.
            DBFechar()
            vConexao = New SqlConnection()
            vConexao.ConnectionString = csB.ConnectionString
            vConexao.Open()

            ' The connection details are recorded in vInfo only after Open succeeds; a failed open
            ' goes straight to the Catch and returns False.
            vInfo.Servidor = Servidor
            vInfo.BaseDados = NomeBaseDados
            vInfo.Usuario = Usuario
            vInfo.Senha = Senha
            vInfo.Tipo = TiposDB.SqlServer
            vInfo.CaseSensitive = False
            vInfo.CharSet = String.Empty
            vInfo.Driver = String.Empty
            vInfo.ConnectionString = String.Empty
            vInfo.Alias = String.Empty
            ' These session settings run on the new connection; if any of them throws, the Catch
            ' reports the message and the method returns False even though the connection is open.
            If IniciarPadroesConexao Then
                Dim cmd As SqlClient.SqlCommand = CType(vConexao.CreateCommand, SqlClient.SqlCommand)
                cmd.CommandText = "SET ANSI_NULLS ON;"
                cmd.ExecuteNonQuery()
                If Not vInfo.IsAzure Then
                    ' Outside Azure, the login's database user is given dbo as its default schema,
                    ' so unqualified names created later resolve to dbo; the user name is
                    ' bracketed with Identificador.
                    cmd.CommandText = "ALTER USER " & Identificador(Usuario) & " WITH DEFAULT_SCHEMA = dbo;"
                    cmd.ExecuteNonQuery()
                End If
                cmd.CommandText = "SET QUOTED_IDENTIFIER ON;"
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing
            End If
            ' The result is whatever DBConectado reports for the new connection, not a fixed True.
            Return DBConectado()
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    Public Overrides Function DBCriaBaseDados(NomeBaseDados As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        ' Returns True at once when ExisteIndice reports the name. Otherwise success is judged by
        ' ErrosRetorno staying empty, because ExecuteNonQuery returns -1 for CREATE DATABASE
        ' rather than a meaningful count.
        If ExisteIndice(NomeBaseDados) Then Return True
        ErrosRetorno = String.Empty
        TBExecutaSql("CREATE DATABASE " & Identificador(NomeBaseDados), ErrosRetorno, , Nothing, False)
        Return String.IsNullOrWhiteSpace(ErrosRetorno)
    End Function

    Friend Overrides Function ListaNomesIndices() As String()
        Dim rst As Recordset = Nothing
        Dim retorno As New List(Of String)
        ' Lists the names of tables referenced by foreign keys, one row per foreign-key column, so
        ' a table referenced by several columns or keys appears more than once.
        Dim strSQl As String = "select r.name as Tabela1 from sys.foreign_keys fo  INNER JOIN sys.foreign_key_columns fc on fc.constraint_object_id = fo.object_id INNER JOIN sys.tables r ON fc.referenced_object_id = r.object_id;"
        ' The recordset is read only when this overload returns a positive value; otherwise the
        ' result is an empty array. Null names are skipped.
        If TBExecutaSql(strSQl, rst, , , Nothing, False) > 0 Then
            Do Until rst.EOF
                If Not IsDBNull(rst.Value(0)) Then
                    retorno.Add(rst.Value(0).ToString())
                End If
                rst.MoveNext()
            Loop
            rst = Nothing
        End If
        Return retorno.ToArray()
    End Function

    Public Overrides Function TBExecutaSql(SQL As String, Optional ByRef ErrosRetorno As String = "", Optional ByRef SQLPosProcessada As String = "", Optional parametrosSql As Common.DbParameterCollection = Nothing, Optional ProcessarSQL As Boolean = True) As Integer
        Try
            ' The connection is woken first; if that fails, its message is rethrown so the Catch
            ' returns -1 with ErrosRetorno set.
            If AcordarConexao(ErrosRetorno) = False Then Throw New Exception(ErrosRetorno)
            ' With ProcessarSQL False the text is sent unchanged; in both cases the text actually
            ' executed is handed back through SQLPosProcessada.
            SQLPosProcessada = If(ProcessarSQL, TextNormalizer2.Normalize(SQL), SQL)
            Dim cmd As SqlClient.SqlCommand = CType(vConexao.CreateCommand, SqlClient.SqlCommand)
            ' The command waits as long as the connection timeout, which is 720 seconds unless
            ' DBAbrir was given another value.
            cmd.CommandTimeout = vConexao.ConnectionTimeout
            ' Enlisting in TransacaoAtual lets TBAtualizaCampo run its steps inside one
            ' transaction; the cast requires TransacaoAtual to be a SqlTransaction or Nothing.
            cmd.Transaction = CType(TransacaoAtual, SqlTransaction)
            cmd.CommandType = CommandType.Text
            cmd.CommandText = SQLPosProcessada
            ' Each parameter is attached to this command as a copy, so one held by another
            ' collection can be passed. One that is not a SqlParameter makes the copy throw, and the
            ' call returns -1.
            If parametrosSql IsNot Nothing Then
                For Each param As Common.DbParameter In parametrosSql
                    cmd.Parameters.Add(CType(CType(param, ICloneable).Clone(), SqlParameter))
                Next
            End If
            ' ExecuteNonQuery returns the affected row count only for INSERT, UPDATE and DELETE,
            ' and -1 for other statements such as DDL, so callers that run DDL check ErrosRetorno
            ' instead of this value.
            Dim retorno As Integer = CInt(cmd.ExecuteNonQuery())
            Return retorno
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return -1
        End Try
    End Function

    Friend Overrides Sub ApagarIndice(NomeTabela As String, NomeCampo As String)
        If vInfo.IsAzure Then
            ' Drops the constraint named by NomeCampo first. Names are lowercased, Azure omits the
            ' dbo prefix, and no error text is collected, so a missing constraint does not stop
            ' the method.
            TBExecutaSql("ALTER TABLE " & NomeTabela.ToLower & " DROP CONSTRAINT " & NomeCampo.ToLower, , , Nothing, False)
        Else
            TBExecutaSql("ALTER TABLE dbo." & NomeTabela.ToLower & " DROP CONSTRAINT " & NomeCampo.ToLower, , , Nothing, False)
        End If

        Dim rst As Recordset = Nothing
        ' Next, any foreign key of NomeTabela that references an object named NomeCampo is found
        ' through object_id; apostrophes in both names are escaped with TextoSql.
        Dim str As String = "select t1.name as Tabela1, t2.name as Tabela2, name as NomeChaveExtrangeira from sys.tables t1 INNER JOIN sys.foreign_keys fk ON t1.object_id = fk.parent_object_id LEFT JOIN sys.tables t2 ON fk.referenced_object_id = t2.object_id where parent_object_id = object_id('" & TextoSql(NomeTabela) & "') and referenced_object_id = object_id('" & TextoSql(NomeCampo) & "');"
        If TBExecutaSql(str, rst, , , Nothing, False) > 0 Then
            Do Until rst.EOF
                ' Each matching key is dropped in turn; unlike the first statement, this one keeps
                ' the table name in its original case.
                TBExecutaSql("ALTER TABLE dbo." & NomeTabela & " DROP CONSTRAINT " & rst.Value("NomeChaveExtrangeira").ToString, , , Nothing, False)
                rst.MoveNext()
            Loop
        End If
        rst = Nothing
    End Sub

    Public Overrides Function TBCriaIndice(NomeTabela As String, NomeIndice As String, CamposIndice As String, Primario As Boolean, Optional ApagarAntes As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            ' Dropping first makes the call repeatable: an index of the same name, and the foreign
            ' keys pointing at it, are removed before the index is recreated.
            If ApagarAntes Then ApagarIndice(NomeTabela, NomeIndice)
            Dim sql As String = String.Empty
            Dim strUniq As String = String.Empty
            Dim autoInd As String = String.Empty
            ' A name ending in (pk), in any case, also counts as a primary-key index; for example,
            ' 'clientes (PK) ' qualifies after Trim.
            Dim isIndicePK As Boolean = Primario OrElse Trim(NomeIndice).EndsWith("(pk)", StringComparison.InvariantCultureIgnoreCase)
            ' Primario makes the index UNIQUE on a regular server and PRIMARY on Azure; only on
            ' Azure do key indexes also get CLUSTERED and an IDENTITY column clause.
            If Primario Then strUniq = strUniq & If(vInfo.IsAzure, "PRIMARY ", "UNIQUE ")
            If isIndicePK AndAlso vInfo.IsAzure Then
                strUniq = strUniq & "CLUSTERED "
                autoInd = " IDENTITY(1, 1) NOT NULL "
            End If

            ' Semicolons in the field list become commas. For example, NomeIndice 'IX', NomeTabela
            ' 'Tab', CamposIndice 'id;cod' and Primario on a regular server give CREATE UNIQUE
            ' INDEX ix ON tab(id,cod).
            sql = "CREATE " & strUniq & "INDEX " & NomeIndice.ToLower & " ON " & NomeTabela.ToLower & "(" & CamposIndice.Replace(";"c, ","c) & ") "
            If vInfo.IsAzure Then
                sql = "ALTER TABLE " & NomeIndice & " ADD " & sql & autoInd & " ALTER TABLE " & sql & "; "
            End If
            ' Errors from executing the statement reach the caller only through ErrosRetorno; the
            ' Catch below handles only exceptions thrown while the text is being built.
            TBExecutaSql(sql, ErrosRetorno, , Nothing, False)
            Return True
        Catch ex As Exception
            ' Under the label campos, the message actually shows the index name.
            ErrosRetorno = ex.Message & " - tabela: " & NomeTabela & ", campos: " & NomeIndice & "."
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps the abstract column types to SQL Server type text. dbText and dbObject carry no length,
    ''' which callers append, and an unmapped type gives an empty string.
    ''' </summary>
    Friend Overrides Function NomeTipoSql(Tipo As TiposDadosDB) As String
        Select Case Tipo
            Case TiposDadosDB.dbAutoIncrement
                Return "int identity(1,1) not null PRIMARY KEY"
            Case TiposDadosDB.dbByte
                Return "tinyint"
            Case TiposDadosDB.dbDate
                Return "datetime"
            Case TiposDadosDB.dbDouble
                Return "decimal(12,2)"
            Case TiposDadosDB.dbInteger
                Return "int"
            Case TiposDadosDB.dbMemo
                Return "text"
            Case TiposDadosDB.dbObject
                Return "varbinary"
            Case TiposDadosDB.dbText
                Return "varchar"
            Case Else
                Return String.Empty
        End Select
    End Function

    Protected Overrides Function TBAtualizaCampo(CampoExisteNoBanco As Boolean, CampoEstaDiferenteNoBanco As Boolean, NomeTabela As String, Campo As String, TipoCampo As TiposDadosDB, Tamanho As Integer, ByRef ErrosRetorno As String, ByRef InfoCampoNoBanco As InfoCampo, ByRef listaIndicesApagados As String()) As Boolean
        Try
            ' A column that exists and matches its definition needs no work.
            If CampoExisteNoBanco AndAlso Not CampoEstaDiferenteNoBanco Then Return True
            Dim valPadrao As String
            ' The DEFAULT clause depends on the type: numeric types default to 0, dates put
            ' CarData on both sides of DEFAULT, and every other type defaults to an empty string.
            Select Case TipoCampo
                Case TiposDadosDB.dbDate
                    valPadrao = CarData & " DEFAULT " & CarData
                Case TiposDadosDB.dbByte, TiposDadosDB.dbInteger, TiposDadosDB.dbDouble
                    valPadrao = " DEFAULT 0"
                Case Else
                    valPadrao = " DEFAULT ''"
            End Select
            ' A missing column is added as nullable with its default, and a Tamanho above zero is
            ' appended as a length, so dbText with 50 becomes varchar(50) NULL DEFAULT ''. Success
            ' is judged by ErrosRetorno staying empty.
            If Not CampoExisteNoBanco Then
                'campo nao existe no banco de dados
                ErrosRetorno = String.Empty
                If TipoCampo = TiposDadosDB.dbAutoIncrement Then
                    ' Adiciona campo
                    TBExecutaSql("ALTER TABLE " & NomeTabela & " ADD " & Campo.ToLower & " int identity(1,1) not null PRIMARY KEY", ErrosRetorno, , Nothing, False)
                Else
                    ' Adiciona campo
                    TBExecutaSql("ALTER TABLE " & NomeTabela & " ADD " & Campo.ToLower & " " & NomeTipoSql(TipoCampo) & If(Tamanho <= 0, String.Empty, "(" & Tamanho & ")") & " NULL " & valPadrao, ErrosRetorno, , Nothing, False)
                End If

                Return String.IsNullOrWhiteSpace(ErrosRetorno)
            Else
                'campo existe no banco de dados
                If TipoCampo = TiposDadosDB.dbAutoIncrement Then Return True
                If CampoEstaDiferenteNoBanco Then
                    If TipoCampo = TiposDadosDB.dbAutoIncrement Then
                        ErrosRetorno = "Não é possível alterar campos para auto-incremento, campo a ser alterado:" & Campo & ", verifique se o campo não possui valores incrementados."
                        Return False
                    End If
                    ' All rebuild steps run in one transaction, so a failure in any of them can be
                    ' undone by CancelaTransacao.
                    If Not IniciaTransacao(Data.IsolationLevel.ReadUncommitted, False, ErrosRetorno) Then Return False
                    'a criação de campos nao é permitida em transação, apenas alterações, então criamos um campo fantasma
                    Dim tempName As String = Campo & "_temp"
                    ' The steps run in this order: a first entry, present only when Campo_temp
                    ' already exists; the sp_rename of the old column; the new ADD; an update that
                    ' copies the values across and clears the old column; and a last entry for the
                    ' temporary name.
                    Dim Ret As String() = {
                        If(ExisteCampo(NomeTabela, tempName, False, String.Empty), "ALTER TABLE" & tempName, String.Empty),
                        "EXEC sp_rename '" & NomeTabela & "." & Campo & "', '" & tempName & "', 'COLUMN';",
                        "ALTER TABLE " & NomeTabela & " ADD " & Campo.ToLower & " " & NomeTipoSql(TipoCampo) & If(Tamanho <= 0, String.Empty, "(" & Tamanho & ")") & " NULL " & valPadrao,
                        "update " & NomeTabela & " set " & Campo & "=" & tempName & "," & tempName & "=NULL;",
                        "ALTER TABLE" & tempName
                    }

                    '1º adicionando campos fantasmas (não vai entrar em transação)
                    For Each SQl As String In Ret
                        If SQl.Length > 0 Then
                            ErrosRetorno = String.Empty
                            ' Entries that begin with ALTER TABLE go to AplicaIndice, with the
                            ' rest of the string as the index name, and the constraints it drops
                            ' are collected in listaIndicesApagados; all other entries run as
                            ' plain SQL.
                            If SQl.StartsWith("ALTER TABLE") Then
                                AplicaIndice(NomeTabela, Right(SQl, SQl.Length - "ALTER TABLE".Length), ErrosRetorno, listaIndicesApagados)
                            Else
                                TBExecutaSql(SQl, ErrosRetorno, , Nothing, False)
                            End If
                            ' The first step that leaves an error rolls back the transaction,
                            ' appends the rollback's own message and stops.
                            If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then
                                Dim rErr As String = String.Empty
                                CancelaTransacao(rErr)
                                ErrosRetorno = ErrosRetorno & " - Erro executando Sql:" & rErr
                                Return False
                            End If
                        End If
                    Next
                    ' When every step succeeds, the transaction is committed and its outcome is
                    ' returned.
                    Return FinalizaTransacao(ErrosRetorno)
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    Public Overrides Function DBCompactarRepararBancoDados(Optional ByRef ErrosRetorno As String = "") As Boolean
        ErrosRetorno = String.Empty
        ' A target percent of 0 asks SQL Server to free as much space as possible; the database
        ' name comes from Info and is escaped for the quoted literal.
        TBExecutaSql("DBCC SHRINKDATABASE ( '" & TextoSql(Info.BaseDados) & "' , 0 )", ErrosRetorno, , Nothing, False)
        Return String.IsNullOrWhiteSpace(ErrosRetorno)
    End Function

    Public Overrides Function DBAlterarSenha(SenhaNova As String) As Boolean
        Try
            ' ChangePassword is given the current connection string, so that string must hold SQL
            ' Server login details; any exception becomes False and its message is discarded.
            SqlClient.SqlConnection.ChangePassword(vConexao.ConnectionString, SenhaNova)
            Return True
        Catch
            Return False
        End Try
    End Function

    Friend Overrides Sub AplicaIndice(NomeTabela As String, NomeIndice As String, Optional ByRef ErrosRetorno As String = "", Optional ByRef listaIndicesApagados As String() = Nothing)
        Dim ret As New List(Of String)
        ' Names already in listaIndicesApagados are kept and new ones are appended, so repeated
        ' calls build one cumulative list.
        If listaIndicesApagados IsNot Nothing Then ret.AddRange(listaIndicesApagados)
        Dim rs As Recordset = Nothing
        ' Each foreign key of NomeTabela that references an object named NomeIndice is recorded in
        ' lowercase and then dropped.
        Dim strSql As String = "select t1.name as Tabela1, name as NomeChaveExtrangeira  from sys.tables t1 INNER JOIN sys.foreign_keys fk ON t1.object_id = fk.parent_object_id where parent_object_id = object_id('" & TextoSql(NomeTabela) & "') and referenced_object_id = object_id('" & TextoSql(NomeIndice) & "');"
        If TBExecutaSql(strSql, rs, ErrosRetorno, , Nothing, False) > 0 Then
            Do Until rs.EOF
                ret.Add(rs.Value("NomeChaveExtrangeira").ToString.ToLower)
                TBExecutaSql("ALTER TABLE dbo." & NomeTabela & " DROP CONSTRAINT " & rs.Value("NomeChaveExtrangeira").ToString, ErrosRetorno, , Nothing, False)
                rs.MoveNext()
            Loop
        End If
        rs = Nothing
        Dim indices As InfoIndice() = ListarIndices(NomeTabela, ErrosRetorno)
        If indices IsNot Nothing AndAlso indices.Count > 0 Then
            For Each info As InfoIndice In indices
                ' Campos is split on commas and compared in lowercase, so NomeIndice 'COD' matches
                ' an index on 'id,cod' but not one on 'codigo'. Each match is dropped through
                ' ApagarIndice and its name is recorded as stored.
                If info.Campos.ToLower.Split(CType(",", Char())).Contains(NomeIndice.ToLower) Then
                    ApagarIndice(NomeTabela, info.Nome)
                    ret.Add(info.Nome)
                End If
            Next
        End If

        ' The caller receives the combined list before the base class step runs.
        listaIndicesApagados = ret.ToArray
        MyBase.AplicaIndice(NomeTabela, NomeIndice)
    End Sub

    ''' <summary>
    ''' Retorna informações sobre os índices da Tabela
    ''' </summary>
    ''' <param name="NomeTabela">Nome da Tabela</param>
    Friend Overrides Function ListarIndices(NomeTabela As String, Optional ByRef ErrosRetorno As String = "") As InfoIndice()

        Try
            Dim retorno As New List(Of InfoIndice)
            ' Joins the table constraints, their columns and sys.indexes by name, giving one row
            ' per constraint column, ordered by constraint so the loop can merge the rows.
            Dim strSql As String = "select Col.Constraint_Name as ConstraintName, Col.Table_Name as Tabela, ind.is_primary_key as ChavePrimaria , ind.is_unique as IndiceUnico, Col.Column_Name as Campo from    INFORMATION_SCHEMA.TABLE_CONSTRAINTS Tab, INFORMATION_SCHEMA.CONSTRAINT_COLUMN_USAGE Col, sys.indexes ind where Col.Constraint_Name = ind.name AND Col.Constraint_Name = Tab.Constraint_Name AND Col.Table_Name = Tab.Table_Name AND Tab.Table_Name = '" & TextoSql(NomeTabela) & "' order by ConstraintName"
            Dim rst As Recordset = Nothing
            If TBExecutaSql(strSql, rst, ErrosRetorno, , Nothing, False) > 0 Then
                Do Until rst.EOF
                    Dim NomeIndice As String = rst.Value("ConstraintName").ToString
                    Dim exists As String = String.Empty
                    ' A constraint already seen is removed from the list and its fields are kept,
                    ' so several rows fold into one entry; leaving the loop right after Remove
                    ' keeps the enumeration valid.
                    For Each ind1 As InfoIndice In retorno
                        If NomeIndice.Equals(ind1.Nome, StringComparison.InvariantCultureIgnoreCase) Then
                            retorno.Remove(ind1)
                            exists = ind1.Campos
                            Exit For
                        End If
                    Next
                    Dim it As New InfoIndice
                    it.Nome = rst.Value("ConstraintName").ToString
                    ' Primario is set for unique indexes as well as primary keys.
                    it.Primario = rst.ValueInteger("ChavePrimaria") = 1 OrElse rst.ValueInteger("IndiceUnico") = 1
                    ' Fields accumulate as a comma-separated list: rows pk_x/id then pk_x/cod
                    ' produce one entry with Campos 'id,cod', the form AplicaIndice splits.
                    it.Campos = exists & If(exists.Length = 0, String.Empty, ",") & rst.Value("Campo").ToString
                    retorno.Add(it)
                    rst.MoveNext()
                Loop
                rst = Nothing
            End If
            Return retorno.ToArray
        Catch ex As Exception
            ErrosRetorno = ex.Message
            ' On any exception, the message is returned through ErrosRetorno together with an
            ' empty array, not Nothing.
            Return New InfoIndice() {}
        End Try

    End Function


End Class
End Namespace
