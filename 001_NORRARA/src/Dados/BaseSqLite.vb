Imports System.Data.SQLite

Namespace Dados
''' <summary>
''' SQLite implementation of BaseDados. The connection and current transaction are held by the base
''' class.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class BaseSqLite
    Inherits BaseDados

    Private CharSetConexao As String = "utf8"
    ''' <summary>
    ''' Use esta string para mudar o comportamento de pesquisa nos SELECTs para case-insensitive
    ''' </summary>
    Public Const SqlCaseInsensitive As String = " collate nocase"

    Public Sub New()

    End Sub
    Public Function AdicionaSqlCaseInsensitive(ByVal Sql As String) As String
        Dim sSqlLower As String = Sql.ToLower
        ' Keywords count only with a space on each side, so a keyword at the very start of the
        ' text is not seen. The text is appended at the end and binds to the last term of the
        ' statement.
        If sSqlLower.Contains(" troki ") _
            OrElse sSqlLower.Contains(" delete ") _
            OrElse sSqlLower.Contains(" update ") _
            OrElse sSqlLower.Contains(" insert ") _
            OrElse sSqlLower.Contains(" replace ") _
            OrElse Not sSqlLower.Contains(" from ") Then
            Return Sql
        Else
            Return Sql & SqlCaseInsensitive
        End If
    End Function
    ''' <summary>
    ''' Efetua a abertura de uma conexão a uma base de dados e cria um
    ''' objeto para uso com ela.
    ''' </summary>
    ''' <param name="Servidor">Servidor SqLite (localserver, por exemplo)</param>
    ''' <param name="NomeBaseDados">Nome da base de dados SqLite</param>
    ''' <param name="Usuario">Caso a BD SqLite esteja protegida por senha, coloque aqui ou deixe em branco</param>
    ''' <param name="Senha">Caso a BD SqLite esteja protegida por senha, coloque aqui ou deixe em branco</param>
    ''' <returns>True em caso de sucesso, False em caso de falha.</returns>
    ''' <param name="SegundosTimeOut">
    ''' Segundos até um comando SQL ser abortado por TIMEOUT (padrão =720)
    ''' </param>
    ''' <param name="ErrosRetorno">
    ''' Variável que receberá informação de erro em caso de falhas.
    ''' </param>
    ''' <param name="IniciarPadroesConexao">Se = True, executa comandos "PRAGMA" para iniciar conexao com padrões</param>
    Public Overrides Function DBAbrir(ByVal Servidor As String,
                               ByVal NomeBaseDados As String,
                               ByVal Usuario As String,
                               ByVal Senha As String,
                               Optional ByVal SegundosTimeOut As Integer = 720,
                               Optional ByRef ErrosRetorno As String = "",
                               Optional IniciarPadroesConexao As Boolean = True, _
                               Optional CharSet As String = "utf8", Optional CaseSensitive As Boolean = False) As Boolean

        Try
            CharSetConexao = CharSet
            ' An empty name opens a private in-memory database, which is lost when the connection
            ' closes.
            If NomeBaseDados = String.Empty Then NomeBaseDados = ":memory:"
            '
            MyBase.bCaseSensitive = CaseSensitive
            '
            'Compor a string de conexão ao banco de dados...
            Dim ConnectionString As New System.Data.Common.DbConnectionStringBuilder()
            ConnectionString.Add("Version", "3")
            ' Both timeouts take the same number of seconds.
            ConnectionString.Add("Connect Timeout", SegundosTimeOut)
            ConnectionString.Add("Command Timeout", SegundosTimeOut)
            ConnectionString.Add("Data Source", NomeBaseDados)

            '
            If Senha.Length > 0 Then ConnectionString.Add("password", Senha)
            '
            'fechar conexao se estiver aberta
            DBFechar()
            '
            'abrir conexao
            Me.vConexao = New SQLiteConnection
            Me.vConexao.ConnectionString = ConnectionString.ConnectionString
            Me.vConexao.Open()
            '
            'Assimilar informações de conexão
            Me.vInfo.Servidor = Servidor
            Me.vInfo.BaseDados = NomeBaseDados
            Me.vInfo.Usuario = Usuario
            ' These values are kept for later calls; DBAlterarSenha reads the user from Info.
            Me.vInfo.Senha = Senha
            Me.vInfo.Tipo = TiposDB.SqLite
            Me.vInfo.CaseSensitive = CaseSensitive
            Me.vInfo.CharSet = CharSet
            '
            Me.vInfo.Driver = String.Empty
            Me.vInfo.ConnectionString = String.Empty
            Me.vInfo.[Alias] = String.Empty
            '
            'enviar comandos de ajusta de ambiente de conexaão por 
            'pragma-comandos se assim desejado.
            Dim C As SQLiteCommand = CType(Me.vConexao.CreateCommand, SQLiteCommand)
            If IniciarPadroesConexao = True Then
                ' Temporary tables and indices are kept in RAM instead of temp files.
                C.CommandText = "pragma temp_store=MEMORY"
                C.ExecuteNonQuery()
                ' SQLite only changes auto_vacuum while the file has no tables yet. On an existing
                ' file this has no effect until a VACUUM.
                C.CommandText = "pragma auto_vacuum=FULL"
                C.ExecuteNonQuery()
            End If
            C.Dispose() : C = Nothing
            '
            DBAbrir = Me.DBConectado
            '
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
        '
    End Function
    ''' <summary>
    ''' Cria o arquivo vazio para uma base de dados SqLite
    ''' </summary>
    ''' <param name="NomeBaseDados">PATH do arquivo no disco</param>
    ''' <param name="ErrosRetorno">Retorna informações de erro em caso de problemas</param>
    ''' <returns>True em caso de sucesso</returns>
    Public Overrides Function DBCriaBaseDados(ByVal NomeBaseDados As String, _
                              Optional ByRef ErrosRetorno As String = "") As Boolean
        If Arquivos.ArquivoExiste(NomeBaseDados, False) Then Return True
        '
        Dim ITimeoutSegundos As Integer = 360
        '
        'Criar o arquivo
        Dim SQLString As SQLiteConnectionStringBuilder
        SQLString = New SQLiteConnectionStringBuilder
        SQLString.DataSource = NomeBaseDados
        SQLString.DefaultTimeout = ITimeoutSegundos
        SQLString.BusyTimeout = ITimeoutSegundos
        Try
            ' CreateFile writes a new empty file, replacing any file of that name.
            SQLiteConnection.CreateFile(NomeBaseDados)
            Dim Conn As SQLiteConnection = New SQLiteConnection(SQLString.ToString)
            Conn.Open()
            Dim CMD As SQLiteCommand = Conn.CreateCommand
            CMD.CommandText = "pragma temp_store=MEMORY"
            CMD.CommandType = System.Data.CommandType.Text
            CMD.ExecuteNonQuery()
            ' The file was just created empty, so auto_vacuum=FULL takes effect here.
            CMD.CommandText = "pragma auto_vacuum=FULL"
            CMD.CommandType = System.Data.CommandType.Text
            CMD.ExecuteNonQuery()
            ' This connection only prepares the file; DBAbrir must still be called to use it.
            Conn.Close()
        Catch ex As Exception
            ErrosRetorno = ex.Message
        End Try
        SQLString = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Obtém a lista de tabelas do BD
    ''' </summary>
    ''' <returns></returns>
    Friend Overrides Function ListaNomesIndices() As String()
        Dim lt As New List(Of String)
        '
        Dim Rst As Recordset = Nothing
        Dim SQL As String = "select lower(name) from sqlite_master where type='index' order by name"
        Dim Err As String = String.Empty
        Dim SQLPos As String = String.Empty
        Dim Res As Integer = Me.TBExecutaSql(SQL, Rst, Err, SQLPos, Nothing, False)
        If Res > 0 Then
            While Not Rst.EOF
                lt.Add(Rst.Value(0).ToString)
                Rst.MoveNext()
            End While
            Rst = Nothing
        End If
        '
        Return lt.ToArray
    End Function
    ''' <summary>
    ''' Executa o SQL informado na conexão ativa
    ''' </summary>
    ''' <param name="SQL">Consulta SQL a ser executada</param>
    ''' <param name="ErrosRetorno">String de retorno de erros</param>
    ''' <param name="SQLPosProcessada">String de atualização da string
    ''' SQL após manipulações internas de conversão de parâmetros. Caso
    ''' a string de entrada não necessite acertos de parametrização, esta
    ''' variável é preenchida com a string de entrada SQL.
    ''' </param>
    ''' <returns>Retorna contagem de linhas afetadas no BD ou -1 em caso de erro</returns>
    ''' <remarks>Modelo de preenchimento de parâmetros DbParameterCollection exige 
    ''' a colocação de caracteres iniciais "@". Ex.: "select * from contatos where id=@id"
    ''' portanto ao construir uma string SQL use os nomes de parâmetros com "@".</remarks>
    Public Overrides Function TBExecutaSql(ByVal SQL As String,
                               Optional ByRef ErrosRetorno As String = "",
                               Optional ByRef SQLPosProcessada As String = "",
                               Optional parametrosSql As System.Data.Common.DbParameterCollection = Nothing,
                               Optional ByVal ProcessarSQL As Boolean = True) As Integer
        '
        Try
            ' A failed reconnect is rethrown so it leaves through the same -1 path as SQL errors.
            If Not AcordarConexao(ErrosRetorno) Then
                Throw New Exception(ErrosRetorno)
            Else
                Dim Cmd As SQLiteCommand
                ' With ProcessarSQL False, the text is sent as written. The internal DDL calls in
                ' this class pass False.
                SQLPosProcessada = If(ProcessarSQL = True,
                                      TextTransformer.Normalize(SQL, bCaseSensitive), SQL)
                Dim IAfetado As Integer = 0
                '
                'DESMONTA loteamente os SQLs
                Dim SQLs() As String = SqlAnalisa.DesmontaSqlLote(SQLPosProcessada)
                ' Each statement runs on its own. Without an open transaction, the statements
                ' before a failing one stay applied and only the -1 tells of the failure.
                For Each s As String In SQLs
                    'constantes das coleçoes DbCommand.CommandType...
                    Cmd = CType(vConexao.CreateCommand, SQLiteCommand)
                    ' When TransacaoAtual is Nothing, the command runs in autocommit mode.
                    Cmd.Transaction = CType(TransacaoAtual, SQLiteTransaction)
                    Cmd.CommandType = System.Data.CommandType.Text
                    Cmd.CommandText = s
                    ' The same parameter objects are attached to every statement of the batch.
                    If parametrosSql IsNot Nothing Then
                        For Each Parm As System.Data.Common.DbParameter In parametrosSql
                            Cmd.Parameters.Add(Parm)
                        Next
                    End If
                    IAfetado += Cmd.ExecuteNonQuery()
                Next
                Return IAfetado
            End If
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return -1
        End Try
        '
    End Function
    ''' <summary>
    ''' "if exists" makes a missing index a no-op. Errors from both statements are discarded.
    ''' </summary>
    Friend Overrides Sub ApagarIndice(ByVal NomeTabela As String, ByVal NomeIndice As String)
        Dim ErrosRetorno, SQLPosProcessada, Sql As String
        Sql = "drop index if exists " & NomeIndice.ToLower
        ErrosRetorno = String.Empty
        SQLPosProcessada = String.Empty
        Me.TBExecutaSql(Sql, ErrosRetorno, SQLPosProcessada, Nothing, False)
        Sql = "alter table " & NomeTabela.ToLower & " drop index " & NomeIndice.ToLower
        ErrosRetorno = String.Empty
        SQLPosProcessada = String.Empty
        Me.TBExecutaSql(Sql, ErrosRetorno, SQLPosProcessada, Nothing, False)
    End Sub
    ''' <summary>
    ''' Cria um índice para um campo de uma determinada tabela.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela onde o índice será criado.</param>
    ''' <param name="NomeIndice">Nome de designação do índice. Este deverá ser
    ''' um nome único de índice não existente na tabela.</param>
    ''' <param name="CamposIndice">Nome(s) dos campos a serem indexados 
    ''' individualmente, ou em grupo de campos, podendo ser informados múltiplos
    ''' nomes de campos para uma única consulta, separando-os por ";" 
    ''' (campo1;campo2;campo3...)</param>
    ''' <param name="Primario">True ou False para indicar se 
    ''' este indice é primário (único) ou secundário.</param>
    ''' <param name="ApagarAntes">Se True, apaga o índice antes de criá-lo.</param>
    ''' <param name="ErrosRetorno">Retorna a mensagem de erro, 
    ''' caso haja alguma falha.</param>
    ''' <returns>Com êxito retorna True, 
    ''' senão, em caso de falhas, retorna False.</returns>
    Public Overrides Function TBCriaIndice(ByVal NomeTabela As String,
                              ByVal NomeIndice As String,
                              ByVal CamposIndice As String,
                              ByVal Primario As Boolean,
                       Optional ByVal ApagarAntes As Boolean = True,
                       Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            ' Dropping by the same name first keeps the create from failing on an index that
            ' already exists.
            If ApagarAntes Then ApagarIndice(NomeTabela, NomeIndice)
            Dim Sql As String = String.Empty
            If Primario Then
                ' Fields separated by ";" become a comma list, e.g. "a;b" gives "(a,b)".
                Sql = "create unique index " & _
                                NomeIndice.ToLower & " on " & _
                                NomeTabela.ToLower & " (" & _
                                CamposIndice.Replace(";"c, ","c) & _
                                ")"
            Else
                Sql = "create index " & _
                                NomeIndice.ToLower & " on " & _
                                NomeTabela.ToLower & " (" & _
                                CamposIndice.Replace(";"c, ","c) & _
                                ")"
            End If
            ' TBExecutaSql reports SQL errors through ErrosRetorno instead of throwing, so the
            ' Catch below only sees failures while building the text.
            Me.TBExecutaSql(Sql, ErrosRetorno, , Nothing, False)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message & "." & _
                           " Tabela: " & NomeTabela & _
                           " Indice: " & NomeIndice & "."
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Obtém a string-de-tipo de campo de BD para o Tipo de Dados informado.
    ''' </summary>
    ''' <param name="TipoDado">Tipo de dado DBApp a ser analisado</param>
    ''' <returns>String-Tipo-DB de SqLite</returns>
    Friend Overrides Function NomeTipoSql(ByVal TipoDado As TiposDadosDB) As String
        Select Case TipoDado
            ' SQLite allows AUTOINCREMENT only on an INTEGER PRIMARY KEY, so this text fits only a
            ' column definition and carries the key with it.
            Case TiposDadosDB.dbAutoIncrement : Return "INTEGER primary key autoincrement"
            Case TiposDadosDB.dbByte : Return "smallint"
            ' By SQLite's affinity rules, DOUBLE gets REAL, smallint gets INTEGER, and DATETIME
            ' and MEMO get NUMERIC affinity.
            Case TiposDadosDB.dbDate : Return "DATETIME"
            Case TiposDadosDB.dbDouble : Return "DOUBLE"
            Case TiposDadosDB.dbInteger : Return "INTEGER"
            Case TiposDadosDB.dbMemo : Return "MEMO"
            Case TiposDadosDB.dbObject : Return "BLOB"
            Case TiposDadosDB.dbText : Return "TEXT"
            ' An unknown type yields an empty string, which SQLite accepts as a column with no
            ' declared type.
            Case Else : Return String.Empty
        End Select
    End Function
    ''' <summary>
    ''' Drops every index that covers the field, then rebuilds the table without that column.
    ''' </summary>
    Friend Overrides Sub AplicaIndice(NomeTabela As String, NomeCampo As String, Optional ByRef ErrosRetorno As String = "", Optional ByRef ListaIndicesTratados() As String = Nothing)
        Dim listaTodosIndices As New List(Of String)
        If ListaIndicesTratados IsNot Nothing AndAlso ListaIndicesTratados.Length > 0 Then
            listaTodosIndices.AddRange(ListaIndicesTratados)
        End If
        Dim LTIs() As InfoIndice = ListarIndices(NomeTabela, ErrosRetorno)
        Dim Indice As InfoIndice
        If LTIs IsNot Nothing AndAlso LTIs.Count() > 0 Then
            For Each Indice In LTIs
                ' Index columns are split on "," with no trimming, so a list written as "a, b"
                ' yields " b".
                If Indice.Campos.ToLower.Split(",").Contains(NomeCampo.ToLower) Then
                    ApagarIndice(NomeTabela, Indice.Nome)
                    listaTodosIndices.Add(Indice.Nome)
                End If
            Next
        End If
        ' Names dropped here are added to those the caller already passed, so the list grows
        ' across calls.
        ListaIndicesTratados = listaTodosIndices.ToArray
        '
        Try
            Dim db As SQLiteConnection = CType(Me.Conexao, SQLiteConnection)
            Me.RemoverColunas(db, NomeTabela, {NomeCampo}, True)
        Catch ex As Exception
            ErrosRetorno = ex.Message
        End Try
        '
    End Sub

    ''' <summary>
    ''' Inicia uma transação SqLite informando um nível de
    ''' isolamento para ela no banco de dados.
    ''' 
    '''    https://www.sqlite.org/lang_transaction.html
    '''    
    ''' Não mudar a ordem dos parâmetros ou
    ''' haverá incompatibilidade com subs-e-funções de BaseDados.
    ''' </summary>
    ''' <param name="Isolamento">Nível de Isolamento de 
    ''' transação a ser combinado com BD.
    ''' </param>
    ''' <param name="FinalizarAnteriores">Se True, finaliza transações 
    ''' eventualmente abertas com RollbackTrans.
    ''' Se False, retorna erro caso uma transação já esteja 
    ''' aberta.
    ''' </param>
    ''' <param name="ErrosRetorno">Registros de informação de erros
    ''' em caso de falhas</param>
    ''' <returns>True em sucesso, False em erro</returns>
    ''' <remarks>Em SqLite apenas ReadCommitted e Serializable são usados;
    ''' outros níveis são tratados como ReadCommitted.</remarks>
    Public Overloads Function IniciaTransacao(Optional ByVal Isolamento As System.Data.IsolationLevel = System.Data.IsolationLevel.ReadCommitted,
                                      Optional ByVal FinalizarAnteriores As Boolean = True,
                              Optional ByRef ErrosRetorno As String = "") As Boolean

        ' Only ReadCommitted and Serializable are passed on; any other level becomes
        ' ReadCommitted.
        Select Case Isolamento
            Case IsolationLevel.ReadCommitted, IsolationLevel.Serializable
                ' níveis aceitos
            Case Else
                Isolamento = IsolationLevel.ReadCommitted
        End Select

        Return MyBase.IniciaTransacao(Isolamento, FinalizarAnteriores, ErrosRetorno)

    End Function
    ''' <summary>
    ''' Atualiza um campo com informações passadas (tipo DB, tamanho, etc.)
    ''' </summary>
    ''' <param name="CampoExisteNoBanco">O campo está registrado no BD.</param>
    ''' <param name="CampoEstaDiferenteNoBanco">A definição atual do campo no BD
    ''' está conflitante com as DEMAIS informações passadas nesta chamada.</param>
    ''' <param name="NomeTabela">Nome da tabela</param>
    ''' <param name="Campo">Nome do Campo</param>
    ''' <param name="TipoCampo">Tipo do campo</param>
    ''' <param name="Tamanho">Tamanho do campo</param>
    ''' <param name="ErrosRetorno">Informações de retorno em caso de problemas.</param>
    ''' <returns>Se True teve sucesso, se False ocorreu erro (vide ErrosRetorno)</returns>
    Protected Overrides Function TBAtualizaCampo(ByVal CampoExisteNoBanco As Boolean,
                               ByVal CampoEstaDiferenteNoBanco As Boolean,
                               ByVal NomeTabela As String,
                               ByVal Campo As String,
                               ByVal TipoCampo As TiposDadosDB,
                               ByVal Tamanho As Integer,
                               ByRef ErrosRetorno As String,
                               ByRef InfoCampoNoBanco As InfoCampo,
                               ByRef listaIndicesApagados() As String) As Boolean
        Try
            ' A field that exists and already matches needs no change.
            If CampoExisteNoBanco AndAlso Not CampoEstaDiferenteNoBanco Then Return True
            Dim ValorPadrao As String
            Select Case TipoCampo
                Case TiposDadosDB.dbDate
                    ValorPadrao = CarData & "current_date" & CarData
                Case TiposDadosDB.dbAutoIncrement, TiposDadosDB.dbByte, TiposDadosDB.dbInteger
                    ValorPadrao = "0"
                Case Else
                    ValorPadrao = "null"
            End Select
            ' Tamanho is always 0 after this line, so the If(Tamanho > 0 ...) parts below never
            ' add a size.
            If Tamanho <> 0 Then Tamanho = 0 'mesmo pra TIPOS NÃO-STRING
            If Not CampoExisteNoBanco Then
                ErrosRetorno = String.Empty
                If TipoCampo = TiposDadosDB.dbAutoIncrement Then
                    Me.TBExecutaSql("alter table " &
                                        NomeTabela &
                                        " add column " &
                                        Campo.ToLower _
                                        & " integer" _
                                        & " autoincrement",
                                       ErrosRetorno, , Nothing, False)
                Else
                    Me.TBExecutaSql("alter table " &
                                    NomeTabela &
                                    " add column " &
                                    Campo.ToLower & " " &
                                    NomeTipoSql(TipoCampo) &
                                    If(Tamanho > 0, " (" & Tamanho & ")", String.Empty) &
                                    " default " &
                                    ValorPadrao &
                                    If(TipoCampo = TiposDadosDB.dbText OrElse
                                       TipoCampo = TiposDadosDB.dbMemo,
                                        " collate nocase", ""),
                                   ErrosRetorno, , Nothing, False)
                End If
                ' Success is judged only by an empty ErrosRetorno.
                Return String.IsNullOrWhiteSpace(ErrosRetorno)
                '
            Else
                ' Autoincrement columns are never retyped; the call just reports success.
                If TipoCampo = TiposDadosDB.dbAutoIncrement Then 'inalterável!
                    Return True
                Else
                    If CampoEstaDiferenteNoBanco Then
                        ' FinalizarAnteriores is False, so this call fails instead of closing a
                        ' transaction that is already open.
                        If Not Me.IniciaTransacao(, False, ErrosRetorno) Then Return False
                        ' The temporary column is the field name plus "varc", e.g. "preco" becomes
                        ' "precovarc".
                        Dim tbTemp As String = Campo & "varc"
                        ' The steps copy the old values aside, recreate the column with the new
                        ' type, copy back only non-null values, then remove the temporary column.
                        ' An empty string marks a step that is skipped.
                        Dim ss() As String = {
                            If(ExisteCampo(NomeTabela, tbTemp, False, String.Empty), "drop table " & tbTemp, String.Empty),
                            "alter table " & NomeTabela & " add " & tbTemp & " " & NomeTipoSql(InfoCampoNoBanco.TipoDados) & " " & If(InfoCampoNoBanco.TipoDados = TiposDadosDB.dbText, " (" & InfoCampoNoBanco.Tamanho & ")", String.Empty) & " default null",
                            "update " & NomeTabela & " set " & tbTemp & " = " & Campo,
                            "drop table " & Campo,
                            "alter table " & NomeTabela & " add " & Campo.ToLower & " " & NomeTipoSql(TipoCampo) & If(Tamanho > 0, " (" & Tamanho & ")", String.Empty) & " default " & ValorPadrao & " collate nocase",
                            "update " & NomeTabela & " set " & Campo & " = " & tbTemp & " where " & tbTemp & " is not null",
                            "drop table " & tbTemp
                        }
                        For Each s As String In ss
                            If s.Length > 0 Then
                                ErrosRetorno = String.Empty
                                ' Statements starting with "drop table " are never sent to the
                                ' database. They are routed to AplicaIndice, which removes the
                                ' column by rebuilding the whole table.
                                If s.StartsWith("drop table ") Then
                                    AplicaIndice(NomeTabela, Texto.RightStr(s, s.Length - "drop table ".Length), ErrosRetorno, listaIndicesApagados)
                                Else
                                    Me.TBExecutaSql(s, ErrosRetorno, , Nothing, False)
                                End If
                                ' The first failing step rolls everything back. The rollback
                                ' message is appended, and no later step runs.
                                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then
                                    Dim TempCancelaTransacao As String = String.Empty
                                    CancelaTransacao(TempCancelaTransacao)
                                    ErrosRetorno &= " " & TempCancelaTransacao
                                    Return False
                                End If
                            End If
                        Next
                        Return FinalizaTransacao(ErrosRetorno)
                    Else
                        Return False
                    End If
                End If
            End If
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' VACUUM rebuilds the whole file. It is also what makes auto_vacuum=FULL take effect on a file
    ''' that already had tables. SQLite refuses VACUUM inside a transaction, and TBExecutaSql joins
    ''' any open one.
    ''' </summary>
    Public Overrides Function DBCompactarRepararBancoDados(Optional ByRef ErrosRetorno As String = "") As Boolean
        '
        ErrosRetorno = String.Empty
        '
        Me.TBExecutaSql("vacuum", ErrosRetorno, , Nothing, True)
        '
        DBCompactarRepararBancoDados = String.IsNullOrWhiteSpace(ErrosRetorno)
        '
    End Function
    Public Overrides Function DBAlterarSenha(ByVal SenhaNova As String) As Boolean
        '
        'alterar a senha do login ativo
        Dim SqlErr As String = String.Empty
        Dim Sql As String = "update login set senha=" & LiteralSql(SenhaNova) & " collate nocase where lower(login)=" & LiteralSql(Me.Info.Usuario)
        Dim SQLPos As String = String.Empty
        ' Success means only that no SQL error occurred. An update matching no login row also
        ' returns True.
        Me.TBExecutaSql(Sql, SqlErr, SQLPos, Nothing, False)
        Return String.IsNullOrWhiteSpace(SqlErr)
        '
    End Function
    Friend Overrides Function ListarIndices(NomeTabela As String, Optional ByRef ErrosRetorno As String = "") As InfoIndice()

        Dim Lista As List(Of String)
        Dim S As List(Of InfoIndice) = Nothing

        Try
            Dim db As SQLiteConnection = CType(Me.Conexao, SQLiteConnection)
            Lista = GetTableIndexes(db, NomeTabela, S)
            If Lista Is Nothing OrElse Lista.Count <= 0 Then
                Return New InfoIndice() {}
            End If
        Catch ex As Exception
            ErrosRetorno = ex.Message
        End Try
        '
        Return S.ToArray
        '
    End Function

    ''' <summary>
    ''' Cria view de acordo com SQL informado
    ''' </summary>
    ''' <param name="NomeView">Nome textual da view</param>
    ''' <param name="SQLView">SQL que gera a view</param>
    ''' <param name="ErrosRetorno">String de erros em caso de falhas</param>
    ''' <returns>True em caso de sucesso</returns>
    Public Overrides Function DBCriaView(ByVal NomeView As String, ByVal SQLView As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            'apaga o resquicio de tabela ou view com este mesmo nome
            If ExisteView(NomeView) Then
                Me.ApagaView(NomeView, ErrosRetorno)
            End If
            '
            ErrosRetorno = String.Empty
            Me.TBExecutaSql("create view " & NomeView & " as " & TextTransformer.Normalize(SQLView, False), ErrosRetorno, , Nothing, False)
            '
            Return String.IsNullOrEmpty(ErrosRetorno)
            '
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Nothing becomes ''. Inner quotes are doubled, e.g. d'agua becomes 'd''agua'.
    ''' </summary>
    Private Shared Function LiteralSql(ByVal Valor As String) As String
        Return "'" & If(Valor, String.Empty).Replace("'", "''") & "'"
    End Function

    Public Shared Function GetTableDbSchema(ByRef db As SQLiteConnection, TableName As String) As String
        Dim Cmd As SQLiteCommand = db.CreateCommand
        ' The name matches case-insensitively against every sqlite_master entry, and only the
        ' first row is read. Nothing comes back when no entry matches.
        Cmd.CommandText = "SELECT sql FROM sqlite_master WHERE name = " & LiteralSql(TableName) & " COLLATE NOCASE"
        Cmd.CommandType = System.Data.CommandType.Text
        Dim Reader As SQLiteDataReader = Cmd.ExecuteReader
        Dim Schema As String = Nothing
        If Reader.Read Then
            Schema = Reader.GetString(Reader.GetOrdinal("sql"))
        End If
        Reader.Close() : Reader = Nothing
        Cmd.Dispose()
        '
        Return Schema
    End Function

    Public Shared Function GetTableColumns(ByRef db As SQLiteConnection, TableName As String) As List(Of String)
        Dim ColumnList As New List(Of String)
        Dim Cmd As SQLiteCommand = db.CreateCommand
        Cmd.CommandText = "PRAGMA table_info(" & LiteralSql(TableName) & ");"
        Cmd.CommandType = System.Data.CommandType.Text
        Dim Reader As SQLiteDataReader = Cmd.ExecuteReader
        While Reader.Read
            ColumnList.Add(Reader.GetString(Reader.GetOrdinal("name")))
        End While
        Reader.Close() : Reader = Nothing
        Cmd.Dispose() : Cmd = Nothing
        '
        Return ColumnList
        '
    End Function

    Public Shared Function GetTableIndexes(ByRef db As SQLiteConnection, TableName As String, Optional ByRef Info As List(Of InfoIndice) = Nothing) As List(Of String)
        '
        Info = New List(Of InfoIndice)
        Dim IdxList As New List(Of String)
        Dim Cmd As SQLiteCommand = db.CreateCommand
        ' PRAGMA index_list has no "sql" column; the definitions read below are in sqlite_master. Automatic indexes
        ' (UNIQUE/PRIMARY KEY constraints) have no sql there and are left out.
        Cmd.CommandText = "SELECT name, sql FROM sqlite_master WHERE type = 'index' AND sql IS NOT NULL AND tbl_name = " & LiteralSql(TableName.ToLower) & " COLLATE NOCASE"
        Cmd.CommandType = System.Data.CommandType.Text
        Dim Reader As SQLiteDataReader = Cmd.ExecuteReader
        Dim oName As Integer = Reader.GetOrdinal("name")
        Dim oSql As Integer = Reader.GetOrdinal("sql")
        '
        Dim sSql As String
        Dim iInfo As InfoIndice
        While Reader.Read
            'retorna outros parâmetros do índice
            IdxList.Add(Reader.GetString(oName))
            sSql = Reader.GetString(oSql)
            iInfo = Nothing
            iInfo.Nome = Reader.GetString(oName)
            iInfo.Primario = Reader.GetString(oSql).ToLower.Contains("constraint") _
                OrElse Reader.GetString(oSql).ToLower.Contains("primary key")
            If sSql.Contains("(") AndAlso sSql.Contains(")") AndAlso sSql.IndexOf("(") < sSql.LastIndexOf(")") Then
                ' Campos is the text between the first "(" and the last ")", e.g. "create index ix
                ' on t (a,b)" gives "a,b".
                iInfo.Campos = sSql.Substring(sSql.IndexOf("(") + 1,
                                              sSql.LastIndexOf(")") - sSql.IndexOf("(") - 1
                                              )
            Else
                iInfo.Campos = String.Empty
            End If
            Info.Add(iInfo)
        End While
        Reader.Close() : Reader = Nothing
        Cmd.Dispose() : Cmd = Nothing
        '
        Return IdxList
        '
    End Function

    Public Shared Function GetTableColumnType(ByRef db As SQLiteConnection, TableName As String, FieldName As String) As Type
        Dim FieldType As Type = Nothing
        Dim Cmd As SQLiteCommand = db.CreateCommand
        Cmd.CommandText = "PRAGMA table_info(" & LiteralSql(TableName.ToLower) & ");"
        Cmd.CommandType = System.Data.CommandType.Text
        Dim Reader As SQLiteDataReader = Cmd.ExecuteReader
        Dim oName As Integer = Reader.GetOrdinal("name")
        Dim oType As Integer = Reader.GetOrdinal("type")
        Dim typeStr As String
        While Reader.Read
            ' The column name is compared ignoring case. A missing column or an unlisted type
            ' leaves the result as Nothing.
            If Reader.GetString(oName).ToLower = FieldName.ToLower Then
                typeStr = TextTransformer.NormalizeIdentifier(Reader.GetString(oType).ToUpper)
                Select Case typeStr
                    Case "TEXT", "MEMO", "VARCHAR", "NUMERIC", "CHAR"
                        FieldType = GetType(String)

                    Case "DATETIME"
                        FieldType = GetType(Date)

                    Case "REAL", "DOUBLE", "FLOAT"
                        FieldType = GetType(Double)

                    ' dbByte columns are declared smallint and so read back as Integer. Only a
                    ' declared TINYINT gives Byte.
                    Case "INTEGER", "NUMBER", "INT", "SMALLINT"
                        FieldType = GetType(Integer)

                    Case "BLOB"
                        FieldType = GetType(System.Object)

                    Case "TINYINT"
                        FieldType = GetType(Byte)

                    Case "BOOLEAN"
                        FieldType = GetType(Boolean)
                End Select
                Exit While
            End If
        End While
        Reader.Close() : Reader = Nothing
        Cmd.Dispose() : Cmd = Nothing
        '
        Return FieldType
        '
    End Function

    Private Sub RemoverColunas(ByRef db As SQLiteConnection,
                       ByVal TableName As String,
                       ByVal ColumnsToRemove As String(),
                       ByVal Transaction As Boolean)
        Dim Cmd As SQLiteCommand
        Dim Schema As String
        Dim Tx As SQLiteTransaction = Nothing
        ' When a transaction from the base class is open, no own transaction is started, so the
        ' caller's commit or rollback also covers this rebuild.
        If MyBase.TransacaoAtual IsNot Nothing Then
            Transaction = False
        End If
        If Transaction Then
            Tx = db.BeginTransaction
        End If
        Try 'Get a list of columns in the table, except those in our remove list...
            Dim Columns As List(Of String) = GetTableColumns(db, TableName)
            ' The loop runs backwards so RemoveAt does not shift entries that are still unchecked.
            For n As Integer = Columns.Count - 1 To 0 Step -1
                If ColumnsToRemove.Contains(Columns(n), StringComparer.InvariantCultureIgnoreCase) Then
                    Columns.RemoveAt(n)
                End If
            Next
            Dim ColumnsStr As String = Texto.JoinStr(Columns.ToArray, ",")
            ' Get the schema of the original table...
            Schema = GetTableDbSchema(db, TableName)
            Dim Key As String = String.Empty
            ' Key is the text between the first "(" and the last ")", e.g. "CREATE TABLE t (id
            ' INTEGER, nome TEXT)" gives "id INTEGER, nome TEXT". A missing table gives a Nothing
            ' schema, and Contains then throws into the Catch.
            If Schema.Contains("(") AndAlso Schema.Contains(")") AndAlso Schema.IndexOf("(") < Schema.LastIndexOf(")") Then
                Key = Schema.Substring(Schema.IndexOf("(") + 1,
                                                     Schema.LastIndexOf(")") - Schema.IndexOf("(") - 1
                                                     )
            End If
            ' Create the new table...
            Cmd = db.CreateCommand
            Cmd.CommandType = System.Data.CommandType.Text
            ' A table already named TableName_old makes this rename fail and the whole rebuild
            ' roll back.
            Cmd.CommandText = "ALTER TABLE " & TableName & " RENAME TO " & TableName & "_old"
            Cmd.ExecuteNonQuery()
            ' Renaming moves the table's indexes to TableName_old and they are dropped with it, so
            ' the rebuilt table starts with no indexes. AplicaIndice drops and records the
            ' affected indexes beforehand for that reason.
            Cmd.CommandText = "CREATE TABLE " & TableName & " (" & RemoverColunasDoSchema(Key, ColumnsToRemove) & ");"
            Cmd.ExecuteNonQuery()
            ' Columns are listed by name on both sides, so the values land in the matching columns
            ' whatever their position.
            Cmd.CommandText = "INSERT INTO " & TableName & "(" & ColumnsStr & ") SELECT " & ColumnsStr & " FROM " & TableName & "_old"
            Cmd.ExecuteNonQuery()
            Cmd.CommandText = "DROP TABLE " & TableName & "_old"
            Cmd.ExecuteNonQuery()
            '
            If Transaction Then Tx.Commit() : Tx = Nothing
            '
        Catch ex As Exception
            ' Only a transaction started here is rolled back. The error is rethrown for the
            ' caller's own handling.
            If Transaction Then Tx.Rollback() : Tx = Nothing
            '
            Throw New Exception(ex.Message, ex)
        End Try
        '
    End Sub

    ''' <summary>
    ''' The schema is split on every comma, including commas inside parentheses. The pieces are
    ''' rejoined with "," in their original order.
    ''' </summary>
    Private Shared Function RemoverColunasDoSchema(ByVal DbSchema As String, ColumnsToRemove() As String) As String
        Dim Fields As New List(Of String)
        For Each Field As String In Texto.SplitStr(DbSchema, ",", StringComparison.CurrentCultureIgnoreCase)
            Dim Exc As Boolean = False
            For Each FieldToRmv As String In ColumnsToRemove
                ' A piece is dropped only when, trimmed, it starts with the column name followed
                ' by a space, so a column declared without a type is kept.
                If Field.Trim.ToLower.StartsWith(FieldToRmv.Trim.ToLower & " ") Then Exc = True : Exit For
            Next
            If Exc = False Then Fields.Add(Field)
        Next
        Return Texto.JoinStr(Fields.ToArray, ",")
    End Function

    ''' <summary>
    ''' Adiciona ao fim de uma string SQL o texto "collate nocase"
    ''' para que o SELECT gerado por ela seja case-insensitive.
    ''' </summary>
    ''' <param name="Sql">String SQL</param>
    ''' <returns>String Sql original, ou Sql + " collate nocase" em caso de SELECTs</returns>
    Public Function AdicionaCollateNoCase(ByVal Sql As String) As String
        Dim sSqlLower As String = Sql.ToLower
        If sSqlLower.Contains(" troki ") _
            OrElse sSqlLower.Contains(" delete ") _
            OrElse sSqlLower.Contains(" update ") _
            OrElse sSqlLower.Contains(" insert ") _
            OrElse sSqlLower.Contains(" replace ") _
            OrElse Not sSqlLower.Contains(" from ") Then
            Return Sql
        Else
            Return Sql & " collate nocase"
        End If
    End Function
End Class
End Namespace
