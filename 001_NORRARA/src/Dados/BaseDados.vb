Namespace Dados
''' <summary>
''' Classe com métodos diversos para trabalhar com a base de dados.
''' </summary>
''' <remarks></remarks>
<Security.SecuritySafeCritical()>
Public MustInherit Class BaseDados
    ''' <summary>
    ''' Define se a base de dados criada será sensitive ou não.
    ''' </summary>
    Protected Friend bCaseSensitive As Boolean = False

    ''' <summary>
    ''' Indica que a tabela está sendo atualizada.
    ''' </summary>
    ''' <param name="Tabela"></param>
    ''' <remarks></remarks>
    Public Event DBAtualizandoTabela(ByVal Tabela As String, ByVal Descricao As String, ByVal View As Boolean)

    ''' <summary>
    ''' Separador de instruções SQL.
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SqlSep As String = ";"

    ''' <summary>
    ''' Compara apenas a estrutura básica dos campos, verificando apenas o tipo de
    ''' dados e tamanhos para textos, sem verificar outras propriedades como default,
    ''' ou caracteristicas especificas conforme o banco de dados.
    ''' </summary>
    ''' <param name="Campo">Nome do campo.</param>
    ''' <param name="Tabela">Nome da tabela.</param>
    ''' <param name="TipoDados">Tipo de dados.</param>
    ''' <param name="Tamanho">Tamanho do campo.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function TBComparaCampos(ByVal Tabela As String,
                         ByVal Campo As String,
                         ByVal TipoDados As TiposDadosDB,
                         ByVal Tamanho As Integer) As Boolean
        Dim InfoCampoNoBanco As InfoCampo = RetornaCampo(Campo, Tabela)


        If vInfo.Tipo = TiposDB.SqLite AndAlso TipoDados = TiposDadosDB.dbText AndAlso InfoCampoNoBanco.TipoDados = TiposDadosDB.dbMemo Then
            'MEMOS no SQLlite são idênticos aos textos, então é compatível.
            Return True
        ElseIf InfoCampoNoBanco.TipoDados <> TipoDados Then
            Return False
        ElseIf InfoCampoNoBanco.TipoDados = TiposDadosDB.dbText AndAlso InfoCampoNoBanco.Tamanho <> Tamanho Then
            Return False
        End If
        Return True
    End Function

#Region "Conexão com a base de dados"

    Protected MustOverride Function TBAtualizaCampo(
                           ByVal CampoExisteNoBanco As Boolean,
                           ByVal CampoEstaDiferenteNoBanco As Boolean,
                           ByVal NomeTabela As String,
                           ByVal Campo As String,
                           ByVal TipoCampo As TiposDadosDB,
                           ByVal Tamanho As Integer,
                           ByRef ErrosRetorno As String,
                           ByRef InfoCampoNoBanco As InfoCampo,
                           ByRef listaIndicesApagados() As String) As Boolean


    Friend MustOverride Function NomeTipoSql(ByVal TipoDados As TiposDadosDB) As String

    Public MustOverride Function DBCompactarRepararBancoDados(Optional ByRef ErrosRetorno As String = "") As Boolean

    Public MustOverride Function DBCriaBaseDados(ByVal NomeBaseDados As String,
                                                 Optional ByRef ErrosRetorno As String = "") As Boolean

    Friend MustOverride Function ListaNomesIndices() As String()

    Public MustOverride Function DBAlterarSenha(ByVal SenhaNova As String) As Boolean
    Protected vInfo As InfoDB
    Protected WithEvents vConexao As System.Data.Common.DbConnection = Nothing
    Private vTransaction As System.Data.Common.DbTransaction = Nothing

    ''' <summary>
    ''' Executa uma conexão com uma base de dados SQLite, o caminho é o servidor, o
    ''' nome e extensão do arquivo o nome da base.
    ''' </summary>
    ''' <param name="Servidor">Nome e caminho completo do arquivo de banco de dados.</param>
    ''' <param name="NomeBaseDados">Nome e extensão do arquivo do banco de dados.</param>
    ''' <param name="Usuario">Usuário com privilégios de acesso ao banco de dados.</param>
    ''' <param name="Senha">Senha do banco de dados.</param>
    ''' <param name="SegundosTimeOut">Timeout de 720 segundos equivale a 12 minutos. Timeout é o tempo em que uma consulta ao banco fica processando antes de expirar sem retornar alguma resposta.</param>
    ''' <param name="ErrosRetorno">Retorna erros processados</param>
    ''' <param name="IniciarPadroesConexao">Inicia opções previamente definidas para conexões com o banco de dados</param>
    ''' <param name="CharSet">CharSet de conexão ao banco de dados.</param>
    ''' <returns></returns>
    ''' <remarks>Não é possível mudar a senha do SQLite com "DBAlterarSenha". Como uma forma de segurança, se a senha da base de dados
    ''' for alterada a mesma será definticamente perdida sem a geração de um novo dump do banco.</remarks>
    Public MustOverride Function DBAbrir(ByVal Servidor As String,
                                         ByVal NomeBaseDados As String,
                                         ByVal Usuario As String,
                                         ByVal Senha As String,
                                         Optional ByVal SegundosTimeOut As Integer = 720,
                                         Optional ByRef ErrosRetorno As String = "",
                                         Optional IniciarPadroesConexao As Boolean = True,
                                         Optional ByVal CharSet As String = "utf8",
                                         Optional ByVal CaseSensitive As Boolean = False) As Boolean

    Friend MustOverride Function ListarIndices(ByVal NomeTabela As String, Optional ByRef ErrosRetorno As String = "") As InfoIndice()

    ''' <summary>
    ''' Lista as bases de dados do servidor. Motores sem essa noção retornam uma lista vazia.
    ''' </summary>
    Public Overridable Function DBRetornaListaBaseDados() As String()
        Return New String() {}
    End Function

    ''' <summary>
    ''' Abre a conexão a partir de uma string de conexão completa. Motores que não a aceitam retornam False.
    ''' </summary>
    Public Overridable Function DBAbrirConString(ByVal ConnectionString As String,
                                                 Optional ByRef ErrosRetorno As String = "",
                                                 Optional ByVal IniciarPadroesConexao As Boolean = True,
                                                 Optional ByVal CharSet As String = "utf8",
                                                 Optional ByVal CaseSensitive As Boolean = False) As Boolean
        ErrosRetorno = "DBAbrirConString: " & vInfo.Tipo.ToString
        Return False
    End Function

#End Region

#Region "Métodos de conexão com a base de dados"

    ''' <summary>
    ''' Executa uma instrução SQL de ação na base de dados. Caso a instrução SQL informada seja apenas um processamento, ao invés
    ''' de ação, o retorno será de 1 para indicar que o processamento foi realizado. Se o retorno da função for "-1" indica erro de
    ''' processamento e algum erro é repassado para a propriedade ErrosRetorno.
    ''' </summary>
    ''' <param name="SQL">Instrução SQL para ser processada.</param>
    ''' <param name="ErrosRetorno">Esta é uma variável passada como "ByRef" obrigatória na chamada da rotina e não pode ser nula. Em caso de erro, o erro será retornado nesta variável.</param>
    ''' <param name="SQLPosProcessada">Instrução SQL processada com verificações e adaptações para o banco de dados.</param>
    ''' <param name="ProcessarSQL">Define se deve processar o SQL com transformações ou deve executar integralmente como informado. Padrão é que processa.</param>
    ''' <returns>Retorna "-1" para erro e para instruções que não processaram registros será retornado "1"</returns>
    ''' <remarks></remarks>
    Public MustOverride Function TBExecutaSql(ByVal SQL As String,
                                              Optional ByRef ErrosRetorno As String = "",
                                              Optional ByRef SQLPosProcessada As String = "",
                                              Optional ByVal parametrosSql As System.Data.Common.DbParameterCollection = Nothing,
                                              Optional ByVal ProcessarSQL As Boolean = True) As Integer

#End Region

#Region "Índices"

    Friend MustOverride Sub ApagarIndice(ByVal NomeTabela As String, ByVal NomeIndice As String)
    ''' <summary>
    ''' Cria um índice em um banco de dados.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela para definir o índice.</param>
    ''' <param name="NomeIndice">Nome a ser dado ao índice.</param>
    ''' <param name="CamposIndice">Campos que fazem parte do índice, separados por ponto e vírgula (;).</param>
    ''' <param name="Primario">Se é um índice primário (só existe um por tabela)</param>
    ''' <param name="ErrosRetorno">Retorna erros de processamento.</param>
    ''' <returns>Em caso de sucesso, o retorno da função será True.</returns>
    ''' <remarks>Os nomes dos índices doverão ser únicos em toda a base, para evitar conflitos com outras tabelas, SQlite por exemplo não aceita a mesmo nome de índices criados em tabelas diferentes</remarks>
    Public MustOverride Function TBCriaIndice(NomeTabela As String,
                      ByVal NomeIndice As String,
                      ByVal CamposIndice As String,
                      ByVal Primario As Boolean,
                      Optional ByVal ApagarAntes As Boolean = True,
                      Optional ByRef ErrosRetorno As String = "") As Boolean

#End Region

#Region "Propriedades da conexão"

    ''' <summary>
    ''' Transação atualmente aberta com o banco de dados.
    ''' </summary>
    Public ReadOnly Property TransacaoAtual As System.Data.Common.DbTransaction
        Get
            Return vTransaction
        End Get
    End Property

#End Region

#Region "Transações"

    ''' <summary>
    ''' Inicia uma nova transação com o banco de dados.
    ''' </summary>
    ''' <param name="Isolamento">Nível de isolação da transação.</param>
    ''' <param name="FinalizarAnteriores">Determina se uma eventual transação em aberto deve ser finalizada ao iniciar uma nova ou não.</param>
    ''' <returns></returns>
    ''' <remarks>Ações de erro no DB não podem ser revertidas em FireBird.</remarks>
    Public Overridable Function IniciaTransacao(Optional Isolamento As IsolationLevel = IsolationLevel.ReadUncommitted,
                                                Optional ByVal FinalizarAnteriores As Boolean = True,
                                                Optional ByRef ErrosRetorno As String = "") As Boolean

        Try
            If FinalizarAnteriores AndAlso vTransaction IsNot Nothing Then vTransaction.Commit()
            vTransaction = vConexao.BeginTransaction(Isolamento)
            Return True

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Cancela uma transação em aberto.
    ''' </summary>
    ''' <param name="ErrosRetorno">Erros processados para possível exibição.</param>
    ''' <returns>True para sucesso e false para erro ou não existir transação para cancelar.</returns>
    ''' <remarks>Ações de erro no DB não podem ser revertidas em FireBird.</remarks>
    Public Overridable Function CancelaTransacao(Optional ByRef ErrosRetorno As String = "") As Boolean

        Try
            If vTransaction IsNot Nothing Then vTransaction.Rollback()
            vTransaction = Nothing
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Finaliza (salva) uma transação aberta.
    ''' </summary>
    ''' <param name="ErrosRetorno">Erros processados para exibição.</param>
    ''' <returns>True para sucesso ao finalizar e false para erro ou não existir transação para finalizar.</returns>
    ''' <remarks></remarks>
    Public Overridable Function FinalizaTransacao(Optional ByRef ErrosRetorno As String = "") As Boolean

        Try
            If vTransaction IsNot Nothing Then vTransaction.Commit()
            vTransaction = Nothing
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function
#End Region

#Region "Inserção e gravação de dados"

    ''' <summary>
    ''' Indica se o "TBGravaRegistro" deve gravar textos longos como instruções SQL preparadas para receber binários
    ''' ou coloca tudo inline com risco de SQLInjection e erros de caracteres não definidos.
    ''' O padrão é gravar como parâmetro.
    ''' </summary>
    Public Property GravarTextoComoParametro As Boolean = True

#End Region

#Region "Aprimorados para trabalhar com a base de dados completa"

    ''' <summary>
    ''' Busca todas as tabelas existentes na base de dados e processa a conversão de todos os campos
    ''' Strings que são nulos para seus respectivos valores numéricos e de data para atender o padrão
    ''' do NORRARA, evitando que códigos precisem de constante verificação dos nulos inline, diminuindo
    ''' o risco de ocorrência de nulo em registros de base de dados.
    ''' <img src="Conversao_de_Nulos_na_Base.jpg" />
    ''' </summary>
    ''' <param name="ListaTabelas">Lista de tabelas existentes no banco de dados.</param>
    ''' <param name="ErrosRetorno">Erros de processamento.</param>
    ''' <param name="funcExibirProgresso">Exibir progresso.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DBConverteNulos(ByRef ListaTabelas As ITabelas,
                                    Optional ByRef ErrosRetorno As String = "",
                                    Optional funcExibirProgresso As EventHandler = Nothing) As Boolean

        Try

            For I As Integer = 0 To ListaTabelas.TotalTabelas - 1
                'Conversão de nulos para cada tabela.
                Me.DBConverteNulos(ListaTabelas(I).Nome, ErrosRetorno)

                If funcExibirProgresso IsNot Nothing Then funcExibirProgresso.Invoke(Me, New EventArgs)
            Next

            Return True

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Atualiza todas as tabelas e views de acordo com informações passadas por parâmetro.
    ''' </summary>
    ''' <param name="ListaTabelas">Lista de tabelas a serem atualizadas.</param>
    ''' <param name="ErrosRetorno">Retorna os erros processados em caso de falha de atualização.</param>
    ''' <returns>True para tabelas atualizadas com sucesso, False para erro no processamento.</returns>
    ''' <remarks></remarks>
    Public Function DBAtualizaTabelas(ByRef ListaTabelas As ITabelas,
                                      Optional ByRef ErrosRetorno As String = "",
                                      Optional funcExibirProgresso As EventHandler = Nothing) As Boolean

        Try
            'Cria as tabelas de dados.
            Dim I As Integer
            For I = 0 To ListaTabelas.TotalTabelas - 1
                If Not DBCriaTabela(ListaTabelas(I), ErrosRetorno) Then
                    ErrosRetorno = "Tabela: " & ListaTabelas(I).Nome & vbCrLf & ErrosRetorno & ")"
                    Return False
                End If

                If funcExibirProgresso IsNot Nothing Then funcExibirProgresso.Invoke(Me, New EventArgs)

            Next

            For I = 0 To ListaTabelas.TotalViews - 1
                With ListaTabelas.View(I)
                    If Not DBCriaView(.Nome, .Sql, ErrosRetorno) Then
                        ErrosRetorno = "View: " & .Nome & vbCrLf & ErrosRetorno & ")"
                        Return False
                    End If
                End With
                If funcExibirProgresso IsNot Nothing Then funcExibirProgresso.Invoke(Me, New EventArgs)
            Next

            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Converte todos os campos passados por parâmetro, na tabela passada por parâmetro, seguindo o padrão de conversão nulos no NORRARA.<br />
    ''' <image url="Conversao_de_Nulos_na_Base.jpg" />
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela para verificar campos.</param>
    ''' <param name="ErrosRetorno">Retorna os erros de processamento.</param>
    ''' <remarks></remarks>
    Public Sub DBConverteNulos(ByVal NomeTabela As String,
                                      Optional ByRef ErrosRetorno As String = "")

        If NomeTabela.StartsWith("norrara_", StringComparison.InvariantCultureIgnoreCase) OrElse NomeTabela.StartsWith("SQLite_", StringComparison.InvariantCultureIgnoreCase) Then
            ErrosRetorno = "Tabela de uso exclusivamente interno"
            Exit Sub
        End If

        Dim r As Recordset = Nothing
        Dim I As Integer, J As Integer, tpField As TiposDadosDB

        If Me.TBExecutaSql("SELECT * FROM " & NomeTabela, r, ErrosRetorno, String.Empty, Nothing, True) > 0 Then
            Dim NomeCampoAtual As String
            Dim vdef As String, bValorDiferente As Boolean

            If Info.Tipo = TiposDB.Access Then
                For I = 0 To r.FieldCount - 1
                    'Procura por tipos que podem ter nulos
                    'Para cada um lê o tipo de dados é feito o tratamento

                    bValorDiferente = False
                    tpField = r.FieldType(I)

                    Select Case tpField
                        Case TiposDadosDB.dbByte, TiposDadosDB.dbInteger, TiposDadosDB.dbDouble, TiposDadosDB.dbAutoIncrement
                        Case Else
                            bValorDiferente = True
                    End Select


                    If bValorDiferente Then
                        NomeCampoAtual = r.FieldName(I)

                        vdef = "" & NomeCampoAtual & " = '"

                        If Me.TBRegistroExiste(NomeTabela, vdef, NomeCampoAtual, String.Empty, True, 0) Then
                            'Se existir nulos na base de dados.

                            ErrosRetorno = String.Empty

                            Dim valorPara As String = DelimitadorValor(r.FieldType(I))

                            Me.TBExecutaSql("UPDATE " & NomeTabela & " SET " & NomeCampoAtual & " = " & valorPara & ValorPadraoNulo(r.FieldType(I)) & valorPara & " WHERE " & vdef, ErrosRetorno, String.Empty, Nothing, True)

                        End If


                    End If

                Next
            Else

                For J = 0 To r.FieldCount - 1

                    bValorDiferente = False
                    Select Case r.FieldType(J)
                        Case TiposDadosDB.dbAutoIncrement
                            'Nâo pode mexer em auto increment
                        Case Else
                            bValorDiferente = True
                    End Select

                    If bValorDiferente Then
                        NomeCampoAtual = r.FieldName(J)
                        vdef = NomeCampoAtual & " IS NULL"

                        If Me.TBRegistroExiste(NomeTabela, vdef, NomeCampoAtual, String.Empty, True, 0) Then
                            'Se existir nulos na base de dados.

                            ErrosRetorno = String.Empty

                            Dim valorPara As String = DelimitadorValor(r.FieldType(J))

                            Me.TBExecutaSql("UPDATE " & NomeTabela & " SET " & NomeCampoAtual & " = " & valorPara & ValorPadraoNulo(r.FieldType(J)) & valorPara & " WHERE " & vdef, ErrosRetorno, String.Empty, Nothing, True)

                        End If


                    End If

                Next
            End If
        End If

    End Sub


#End Region

#Region "Métodos para pesquisa de entidades no database"

    ''' <summary>
    ''' Verifica se um índice existe no banco de dados.
    ''' </summary>
    ''' <param name="NomeIndice">Nome do índice.</param>
    Friend Function ExisteIndice(ByVal NomeIndice As String) As Boolean

        For Each nomeAtual As String In ListaNomesIndices()
            If nomeAtual.ToLower.Trim = NomeIndice.ToLower.Trim Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Verifica se uma determinada tabela existe no banco de dados.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela a ser verificada.</param>
    ''' <returns>True para tabela existente, False para tabela não encontrada.</returns>
    ''' <remarks></remarks>
    Friend Function TabelaExiste(ByVal NomeTabela As String) As Boolean

        Dim listaTabelas() As String = DBRetornaListaTabelas()
        If listaTabelas IsNot Nothing AndAlso listaTabelas.Count > 0 Then
            Return listaTabelas.Contains(NomeTabela.Trim.ToLower)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Verifica se uma view existe no banco de dados.
    ''' </summary>
    ''' <param name="Nome">Nome da view.</param>
    Friend Overridable Function ExisteView(ByVal Nome As String) As Boolean

        For Each nomeAtual As String In ListaViews()
            If nomeAtual.ToLower.Trim = Nome.ToLower.Trim Then
                Return True
            End If
        Next

        Return False

    End Function

    Friend Overridable Sub AplicaIndice(ByVal NomeTabela As String, ByVal CampoIndice As String,
                                          Optional ByRef ErrosRetorno As String = "", Optional ByRef listaIndicesApagados() As String = Nothing)

        Me.TBExecutaSql(StringLookup.nw(-1217741334) & NomeTabela.ToLower & StringLookup.nw(-1217742637) & CampoIndice, ErrosRetorno, String.Empty, Nothing, True)

    End Sub

#End Region

#Region "Criar tabelas via componentes NORRARA.Dados"

    ''' <summary>
    ''' Coluna com que DBCriaTabela cria uma tabela nova; sai depois que os campos foram incluídos.
    ''' </summary>
    Private Const CampoProvisorio As String = "norrara_provisorio"

    ''' <summary>
    ''' Método para criar a tabela utilizando o Database.
    ''' </summary>
    Public Function DBCriaTabela(ByVal Estrutura As InfoTabela,
                                 Optional ByRef ErrosRetorno As String = "") As Boolean
        Try

            RaiseEvent DBAtualizandoTabela(Estrutura.Nome, Estrutura.Descricao, False)

            'Precisa criar a tabela.
            Dim nomeTab As String = Estrutura.Nome.ToLower.Trim, bPrecisaCriarTabela As Boolean = Not TabelaExiste(nomeTab)
            Dim arrIndicesAntes As List(Of String) = New List(Of String)

            If bPrecisaCriarTabela Then
                TBExecutaSql("DROP TABLE IF EXISTS " & nomeTab & ";", ErrosRetorno, String.Empty, Nothing, True)
                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Throw New Exception(ErrosRetorno)
                ' A tabela nasce com uma coluna provisória; os campos entram pelo TBAtualizaCampo abaixo e a provisória sai antes dos índices.
                TBExecutaSql("CREATE TABLE " & nomeTab & " (" & CampoProvisorio & " INTEGER)", ErrosRetorno, String.Empty, Nothing, False)
                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Throw New Exception(ErrosRetorno)
            Else
                'Listar os índices que existem de antemão
                Dim listaIndices() As InfoIndice = ListarIndices(nomeTab, ErrosRetorno)
                If listaIndices IsNot Nothing AndAlso listaIndices.Count > 0 Then
                    For Each _indice As InfoIndice In listaIndices
                        If Not Estrutura.IndiceExiste(_indice.Nome) OrElse Not Estrutura.ComparaIndice(_indice) Then
                            'Precisa remover o índice
                            ApagarIndice(nomeTab, _indice.Nome)
                        Else
                            arrIndicesAntes.Add(_indice.Nome.ToLower) 'Índice existia inicialmente na tabela
                        End If
                    Next
                End If
                listaIndices = Nothing
            End If

            'Ésta por exemplo é a tabela que existe na base
            Dim tabexistente As InfoTabela
            tabexistente = RetornaTabela(nomeTab, False, String.Empty)

            For Each _campo As InfoCampo In Estrutura.Campos

                'É necessário verificar se o campo existe na tabela
                Dim bCampoExisteNoBanco As Boolean = tabexistente.CampoExiste(_campo.Nome)

                'E tambem se o tipo de dado é o mesmo
                Dim bCampoEstaDiferenteNoBanco As Boolean = Not bCampoExisteNoBanco OrElse Not tabexistente.ComparaCampo(_campo, vInfo.Tipo)
                Dim listaIndicesApagados() As String = {}
                Dim Dif As String = String.Empty

                If Not TBAtualizaCampo(bCampoExisteNoBanco, bCampoEstaDiferenteNoBanco, nomeTab, _campo.Nome.ToLower.Trim, _campo.TipoDados, _campo.Tamanho, Dif, tabexistente.RetornaCampo(_campo.Nome), listaIndicesApagados) Then
                    ErrosRetorno = String.Empty
                    If Not String.IsNullOrWhiteSpace(Dif) Then
                        ErrosRetorno &= Dif
                    End If
                    ErrosRetorno &= StringLookup.nw(-1217742049) & nomeTab & "." & _campo.Nome & StringLookup.nw(-1217746782)
                    Throw New Exception(ErrosRetorno)
                End If

                If listaIndicesApagados IsNot Nothing AndAlso listaIndicesApagados.Count > 0 Then
                    'Um índice foi removido antecipadamente ao apagar a coluna
                    For Each removido As String In listaIndicesApagados
                        If arrIndicesAntes.Contains(removido) Then arrIndicesAntes.Remove(removido)
                    Next
                End If

            Next

            ' Antes dos índices: no SQLite a remoção da coluna recria a tabela sem eles.
            If ExisteCampo(nomeTab, CampoProvisorio, False, String.Empty) Then
                AplicaIndice(nomeTab, CampoProvisorio, String.Empty, Nothing)
            End If

            If Estrutura.Indices IsNot Nothing Then
                'Monta o índice.
                For Each _indice As InfoIndice In Estrutura.Indices
                    If Not arrIndicesAntes.Contains(_indice.Nome.ToLower) Then
                        'Coloca à criação do índice se não existia.
                        TBCriaIndice(nomeTab, _indice.Nome.ToLower.Trim, _indice.Campos, _indice.Primario, False, ErrosRetorno)
                    End If

                Next

            End If

            Return True

        Catch ex As Exception
            ErrosRetorno = ex.ToString & ". No NomeTabela: " & Estrutura.Nome & " no Banco de dados versão: "
            Return False
        End Try

    End Function
#End Region


#Region "Métodos para pesquisa de entidades no database"

    ''' <summary>
    ''' Verifica se uma determinada tabela existe no banco de dados e pode ser consultada.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela a ser verificada.</param>
    ''' <param name="ErrosRetorno">Erros ocorridos no processamento.</param>
    ''' <returns>False quando a consulta à tabela existente falha, True nos demais casos.</returns>
    ''' <remarks></remarks>
    Friend Function VerificaTabela(ByVal NomeTabela As String, ByRef ErrosRetorno As String) As Boolean

        Try

            If TabelaExiste(NomeTabela) Then
                If TBExecutaSql("SELECT * FROM " & NomeTabela.ToLower.Trim, String.Empty, String.Empty, Nothing, True) = -1 Then Return False
                Return True
            End If

            Return True

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Retorna a lista de tabelas existentes no banco de dados.
    ''' </summary>
    Public Function DBRetornaListaTabelas() As String()

        Dim dt As System.Data.Common.DbDataReader = LerSchema(String.Empty)

        Dim indColTabela As Integer = 0, indColNomeTabela As Integer = 1

        Select Case dt.FieldCount
            Case 1
                indColTabela = 0
                indColNomeTabela = -1
            Case 2
                'SQL LITE
            Case Else
                indColTabela = dt.GetOrdinal("Table_Name")
                indColNomeTabela = dt.GetOrdinal("TABLE_TYPE")
        End Select

        Dim nomestab As New List(Of String)
        If dt.HasRows Then
            While dt.Read
                Dim nomeTabAtual As String = Validacoes.NaoNulo(dt.GetString(indColTabela), String.Empty, False), tipoatual As String
                If indColNomeTabela < 0 Then
                    tipoatual = String.Empty
                Else
                    tipoatual = Validacoes.NaoNulo(dt.GetString(indColNomeTabela), String.Empty, False).ToUpper
                End If
                'TABELA INICIADA COM PREFIXO RESERVADO
                If nomeTabAtual.Length > 0 AndAlso
                Not nomeTabAtual.StartsWith("norrara_", StringComparison.InvariantCultureIgnoreCase) Then
                    If tipoatual.Length <= 0 OrElse tipoatual <> "VIEW" Then
                        nomestab.Add(dt.GetString(indColTabela).ToLower) ' SEMPRE MINUSCULO
                    End If
                End If
            End While
        End If
        dt.Close()
        dt = Nothing

        Return nomestab.ToArray

    End Function

    ''' <summary>
    ''' Retorna a lista de views existentes no banco de dados.
    ''' </summary>
    Friend Overridable Function ListaViews() As String()

        Dim nomestab As New List(Of String)
        Dim dt As System.Data.Common.DbDataReader = Nothing

        dt = LerSchema(String.Empty)

        Dim indColTabela As Integer = 0, indColNomeTabela As Integer

        indColNomeTabela = dt.FieldCount

        Select Case indColNomeTabela
            Case 1
            Case 2
                'SQL LITE
            Case Else
                indColTabela = dt.GetOrdinal("Table_Name")

        End Select

        If dt.HasRows Then
            While dt.Read
                If Not TypeOf dt.GetValue(indColTabela) Is DBNull AndAlso
                 Not dt.GetString(indColTabela).StartsWith("norrara_", StringComparison.InvariantCultureIgnoreCase) Then
                    'TABELA INICIADA COM PREFIXO RESERVADO
                    nomestab.Add(dt.GetString(indColTabela).ToLower) ' SEMPRE MINUSCULO
                End If

            End While
        End If
        dt.Close()

        dt = Nothing


        Return nomestab.ToArray

    End Function

    ''' <summary>
    ''' Retorna a estrutura de uma determinada tabela no banco de dados.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela para retornar a estrutura.</param>
    ''' <param name="ObterIndices">Obter os índices da tabela em questão.</param>
    ''' <param name="ErrosRetorno">Retorna erros gerados no processamento.</param>
    ''' <returns>Retorna nullo em caso de erro ou a estrutura da tabela em caso de êxito.</returns>
    ''' <remarks></remarks>
    Friend Function RetornaTabela(ByVal NomeTabela As String,
                                  ByVal ObterIndices As Boolean,
                                  ByVal ErrosRetorno As String) As InfoTabela

        Try

            Dim dbe As System.Data.Common.DbConnection = Conexao()
            Dim rs As New Recordset(dbe, "SELECT * FROM " & NomeTabela.ToLower.Trim, String.Empty, Nothing, vTransaction, bCaseSensitive, True, True)

            If ErrosRetorno IsNot Nothing AndAlso ErrosRetorno.Length > 0 Then
                Return Nothing
            End If

            'Preenche os dados da tabela.
            Dim inf As New InfoTabela
            inf.Nome = NomeTabela
            inf.Descricao = String.Empty
            inf.TabelaOculta = False
            inf.Campos = New List(Of InfoCampo)

            For I As Integer = 0 To rs.FieldCount - 1
                inf.Campos.Add(InfoCampo.Criar(rs.FieldName(I), rs.FieldType(I), rs.FieldSize(I), String.Empty))
            Next

            inf.Indices = New List(Of InfoIndice)

            If ObterIndices Then

                Dim arrIndices() As InfoIndice = ListarIndices(NomeTabela, String.Empty)
                If arrIndices IsNot Nothing Then

                    Dim indicej As Boolean = False
                    For Each _indice As InfoIndice In arrIndices
                        indicej = False
                        For Each existente As InfoIndice In inf.Indices
                            If existente.Nome.Trim.ToLower = _indice.Nome.Trim.ToLower Then
                                indicej = True
                                Exit For
                            End If
                        Next

                        If Not indicej Then inf.Indices.Add(_indice)

                    Next
                End If

            End If

            Return inf

        Catch ex As Exception
            ErrosRetorno = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Retorna as informações de um campo de uma tabela do banco de dados.
    ''' </summary>
    ''' <param name="NomeCampo">Nome do campo.</param>
    ''' <param name="NomeTabela">Nome da tabela.</param>
    Friend Function RetornaCampo(ByVal NomeCampo As String, ByVal NomeTabela As String) As InfoCampo

        Dim tabela As InfoTabela = RetornaTabela(NomeTabela, True, String.Empty)
        NomeCampo = NomeCampo.Trim.ToLower

        For Each campoAtual As InfoCampo In tabela.Campos
            If campoAtual.Nome.ToLower.Trim = NomeCampo Then
                Return campoAtual
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Método para criar tabela virtual ou VIEW.    
    ''' </summary>
    ''' <param name="NomeView">Nome da VIEW.</param>
    ''' <param name="SQLView">SQL com ações compatíveis com o método TBExecutaSql()</param>
    ''' <param name="ErrosRetorno">Erros a serem retornado em caso de falha</param>
    ''' <returns>True em caso de criação com sucesso, False para erros.</returns>
    ''' <remarks></remarks>
    Public Overridable Function DBCriaView(ByVal NomeView As String, ByVal SQLView As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try

            RaiseEvent DBAtualizandoTabela(NomeView, String.Empty, True)


            If Me.ExisteView(NomeView) Then Me.ApagaView(NomeView, String.Empty)


            ErrosRetorno = String.Empty

            Me.TBExecutaSql("CREATE VIEW " & NomeView & " AS " & SQLView, ErrosRetorno, String.Empty, Nothing, True)

            Return String.IsNullOrWhiteSpace(ErrosRetorno)
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try

    End Function

    Friend Overridable Function ApagaView(ByVal NomeTabela As String, ByRef ErrosRetorno As String) As Boolean


        Try
            If Me.ExisteView(NomeTabela) Then

                ErrosRetorno = String.Empty
                Me.TBExecutaSql("DROP VIEW " & NomeTabela.ToLower.Trim, ErrosRetorno, String.Empty, Nothing, True)

                Return String.IsNullOrWhiteSpace(ErrosRetorno)
            End If

            'Não existe, logo é sucesso
            Return True

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Verifica se um determinado campo existe em uma tabela do Database.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela para buscar o campo.</param>
    ''' <param name="NomeCampo">Nome do campo a ser buscado.</param>
    ''' <param name="TentarCriar">Exige que a tabela exista antes de procurar o campo.</param>
    ''' <param name="ErrosRetorno">Retorna erros ocorridos.</param>
    ''' <returns>True para campo localizado e false para erro ou campo não encontrado.</returns>
    ''' <remarks></remarks>
    Friend Function ExisteCampo(ByVal NomeTabela As String,
                                 ByVal NomeCampo As String,
                                 ByVal TentarCriar As Boolean,
                                 ByRef ErrosRetorno As String) As Boolean

        If TentarCriar AndAlso Not TabelaExiste(NomeTabela) Then
            ErrosRetorno = StringLookup.nw(-1217741869) & NomeTabela & "." & NomeCampo & StringLookup.nw(-1217742325)
            Return False
        End If

        'Busca na tabela.
        Dim IDados As InfoTabela = RetornaTabela(NomeTabela, False, String.Empty)
        NomeCampo = NomeCampo.ToLower.Trim

        For Each vCampo As InfoCampo In IDados.Campos
            If vCampo.Nome.ToLower.Trim = NomeCampo Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Verifica se um campo existe na tabela informada.
    ''' </summary>
    Public Function TBCampoExiste(ByVal NomeTabela As String, ByVal NomeCampo As String) As Boolean
        Return ExisteCampo(NomeTabela, NomeCampo, True, String.Empty)
    End Function

    ''' <summary>
    ''' Verifica se uma base de dados existe no servidor, pela lista de DBRetornaListaBaseDados.
    ''' </summary>
    Public Overridable Function DBBaseDadosExiste(ByVal NomeBaseDados As String) As Boolean
        For Each nomeAtual As String In DBRetornaListaBaseDados()
            If nomeAtual.Trim.Equals(NomeBaseDados.Trim, StringComparison.CurrentCultureIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Chamado pelos motores após gravar. BaseDados não guarda resultados em cache, então não há o que limpar aqui.
    ''' </summary>
    Protected Overridable Sub LimparCache()
    End Sub

#End Region

#Region "Execução de instruções SQL"

    ''' <summary>
    ''' Reabre a conexão com o banco de dados caso esteja fechada ou interrompida.
    ''' </summary>
    ''' <param name="ErrosRetorno">Retorna erros ocorridos.</param>
    ''' <returns>True se a conexão estiver aberta.</returns>
    Public Function AcordarConexao(Optional ByRef ErrosRetorno As String = "") As Boolean

        Try
            If vConexao IsNot Nothing Then
                If vConexao.State = ConnectionState.Broken OrElse vConexao.State = ConnectionState.Closed Then
                    If vConexao.State = ConnectionState.Broken Then vConexao.Close()
                    vConexao.Open()
                End If
            End If

            Return DBConectado()

        Catch ex As Exception
            ErrosRetorno = ex.ToString
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Executa uma instrução SQL e retorna os registros encontrados.
    ''' </summary>
    ''' <param name="SQL">Instrução SQL para ser processada.</param>
    ''' <param name="Retorno">Registros retornados pela instrução.</param>
    ''' <param name="ErrosRetorno">Erros de processamento.</param>
    ''' <param name="SqlPosProcessada">Instrução SQL processada para o banco de dados.</param>
    ''' <param name="parametrosSql">Parâmetros da instrução.</param>
    ''' <param name="CarregarEstrutura">Carregar a estrutura dos campos.</param>
    ''' <returns>Quantidade de registros ou "-1" em caso de erro.</returns>
    Public Function TBExecutaSql(ByVal SQL As String,
                                 ByRef Retorno As Recordset,
                                 Optional ByRef ErrosRetorno As String = "",
                                 Optional ByRef SqlPosProcessada As String = "",
                                 Optional ByVal parametrosSql As System.Data.Common.DbParameterCollection = Nothing,
                                 Optional ByVal CarregarEstrutura As Boolean = False) As Integer

        Try
            Retorno = Nothing

            Dim erroConexao As String = String.Empty
            If Not AcordarConexao(erroConexao) Then Throw New Exception(erroConexao)

            SqlPosProcessada = String.Empty
            Retorno = New Recordset(Conexao(), SQL, SqlPosProcessada, parametrosSql, vTransaction, bCaseSensitive, CarregarEstrutura, True)

            Return Retorno.RecordCount

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Retorno = Nothing
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Verifica se existe registro em uma tabela de acordo com os critérios informados.
    ''' </summary>
    Public Function TBRegistroExiste(ByVal NomeTabela As String,
                                     ByVal Criterios As String,
                                     Optional ByVal CampoParaRetornar As String = "*",
                                     Optional ByRef ErrosRetorno As String = "",
                                     Optional ByVal RetornarApenasUmaLinha As Boolean = True,
                                     Optional ByRef LinhasEncontradas As Integer = 0) As Boolean

        Try
            Dim rs As Recordset = Nothing
            LinhasEncontradas = 0

            If CampoParaRetornar.Equals(StringLookup.nw(-1217742292)) Then
                CampoParaRetornar = StringLookup.nw(-1217742300)
            End If

            If TBExecutaSql("SELECT " & If(RetornarApenasUmaLinha, StringLookup.nw(-1217742265), String.Empty) & CampoParaRetornar & " FROM " & NomeTabela & StringLookup.nw(-1217746597) & MontaCriteriosSql(Criterios, True), rs, ErrosRetorno, String.Empty, Nothing, False) > 0 Then
                LinhasEncontradas = rs.RecordCount
                rs = Nothing
                Return True
            End If

            Return False

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Apaga registros de uma tabela de acordo com os critérios informados.
    ''' </summary>
    Public Function TBApagaRegistro(ByVal NomeTabela As String,
                                    ByVal Criterios As String,
                                    Optional ByVal PermitirApagarVarios As Boolean = False,
                                    Optional ByRef ErrosRetorno As String = "",
                                    Optional ByRef RegistrosAfetados As Integer = 0) As Boolean

        Dim linhasEncontradas As Integer = 0
        ErrosRetorno = String.Empty

        If Not TBRegistroExiste(NomeTabela, Criterios, StringLookup.nw(-1217742292), String.Empty, PermitirApagarVarios, linhasEncontradas) Then
            Return True
        ElseIf linhasEncontradas > 1 Then
            ErrosRetorno = StringLookup.nw(-1217742240)
            Return False
        Else
            ErrosRetorno = String.Empty
            RegistrosAfetados = Me.TBExecutaSql(StringLookup.nw(-1217748809) & NomeTabela.ToLower.Trim & StringLookup.nw(-1217746597) & MontaCriteriosSql(Criterios, True), ErrosRetorno, String.Empty, Nothing, True)
            If String.IsNullOrWhiteSpace(ErrosRetorno) Then
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Grava um registro em uma tabela a partir de listas de campos e valores.
    ''' </summary>
    Public Function TBGravaRegistro(ByVal NomeTabela As String,
                                    ByVal Campos As Array,
                                    ByVal Valores As Array,
                                    ByVal Criterios As String,
                                    Optional ByVal ForcarAdicionar As Boolean = False,
                                    Optional ByRef ErrosRetorno As String = "",
                                    Optional ByRef SqlAplicada As String = "",
                                    Optional ByRef SqlAplicadaDoBanco As String = "",
                                    Optional ByRef SqlValues As String = "",
                                    Optional ByVal SomenteMontarSqlNaoGravar As Boolean = False) As Boolean

        Return TBGravaRegistro(NomeTabela, CamposValores.ConverteArray(Campos, Valores), Criterios, ForcarAdicionar, ErrosRetorno, SqlAplicada, SqlAplicadaDoBanco, SqlValues, SomenteMontarSqlNaoGravar)

    End Function

    ''' <summary>
    ''' Grava um registro em uma tabela, inserindo ou atualizando conforme os critérios informados.
    ''' </summary>
    Public Function TBGravaRegistro(ByVal NomeTabela As String,
                                    ByRef Dados As CamposValores,
                                    ByVal Criterios As String,
                                    Optional ByVal ForcarAdicionar As Boolean = False,
                                    Optional ByRef ErrosRetorno As String = "",
                                    Optional ByRef SqlAplicada As String = "",
                                    Optional ByRef SqlAplicadaDoBanco As String = "",
                                    Optional ByRef SqlValues As String = "",
                                    Optional ByVal SomenteMontarSqlNaoGravar As Boolean = False) As Boolean

        Dim valor As Object
        Dim sSql As String
        Dim cmd As System.Data.Common.DbCommand
        Dim campo As String, delimitador As String
        Dim I As Integer
        Dim rs As Recordset
        Dim bInserir As Boolean
        Dim campoAtual As String = String.Empty

        Try
            delimitador = String.Empty
            sSql = String.Empty
            rs = Nothing
            cmd = vConexao.CreateCommand
            cmd.CommandTimeout = vConexao.ConnectionTimeout
            cmd.Transaction = vTransaction
            NomeTabela = NomeTabela.ToLower.Trim
            SqlValues = String.Empty
            ErrosRetorno = String.Empty

            If TBExecutaSql("SELECT * FROM " & NomeTabela & If(Criterios.Trim = String.Empty, String.Empty, " WHERE " & Criterios), rs, ErrosRetorno, String.Empty, Nothing, True) > 0 AndAlso Not ForcarAdicionar Then
                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Return False
                bInserir = False
            Else
                If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Return False
                bInserir = True
            End If

            If bInserir Then
                sSql = StringLookup.nw(-1217748023) & NomeTabela & StringLookup.nw(-1217748529)
            Else
                sSql = "UPDATE " & NomeTabela & " SET "
            End If

            For I = 0 To Dados.Campos.Count - 1
                campo = Dados.Campos(I)
                valor = Dados.Valores(I)

                If Not campo.Equals(String.Empty) Then
                    campoAtual = campo
                    delimitador = String.Empty

                    Select Case rs.FieldType(campo)
                        Case TiposDadosDB.dbUndefined
                            Throw New MissingFieldException()

                        Case TiposDadosDB.dbText
                            If GravarTextoComoParametro Then
                                If valor Is Nothing Then
                                    valor = String.Empty
                                ElseIf vInfo.Tipo <> TiposDB.SqLite AndAlso valor.ToString.Length > rs.FieldSize(campo) Then
                                    valor = valor.ToString.Substring(0, rs.FieldSize(campo))
                                End If
                                Dim parametroTexto As System.Data.Common.DbParameter = cmd.CreateParameter
                                parametroTexto.ParameterName = StringLookup.nw(-1217742085) & campo.ToLower
                                parametroTexto.Value = valor.ToString
                                parametroTexto.Size = valor.ToString.Length
                                cmd.Parameters.Add(parametroTexto)
                                valor = parametroTexto.ParameterName
                            Else
                                delimitador = StringLookup.nw(-1217748465)
                                If valor Is Nothing Then
                                    valor = String.Empty
                                Else
                                    If Trim(valor.ToString).Contains(StringLookup.nw(-1217748465)) Then
                                        valor = SqlConverte.ProcessaApostrofe(valor.ToString)
                                    End If
                                    If vInfo.Tipo <> TiposDB.SqLite AndAlso valor.ToString.Length > rs.FieldSize(campo) Then
                                        valor = valor.ToString.Substring(0, rs.FieldSize(campo))
                                    End If
                                End If
                            End If

                        Case TiposDadosDB.dbDate
                            delimitador = CarData
                            If valor Is Nothing OrElse Not IsDate(valor) OrElse CDate(valor) < #1/1/1753# Then
                                valor = #1/1/1753#
                            End If
                            If vInfo.Tipo = TiposDB.SqLite Then
                                valor = Formatacao.CDataJapones(valor.ToString, False, "'")
                            Else
                                valor = Formatacao.CDataEua(valor.ToString, False, StringLookup.nw(-1217748465))
                            End If

                        Case TiposDadosDB.dbByte, TiposDadosDB.dbInteger
                            If valor Is Nothing Then
                                valor = 0
                            ElseIf valor.Equals(StringLookup.nw(-1217748461)) OrElse valor.Equals(True) Then
                                valor = 1
                            ElseIf valor.Equals(StringLookup.nw(-1217748436)) OrElse valor.Equals(False) Then
                                valor = 0
                            End If
                            valor = CInt(Val(valor))

                        Case TiposDadosDB.dbDouble
                            valor = Numeros.ValExStr(valor.ToString, True)

                        Case TiposDadosDB.dbObject
                            Dim parametroBinario As System.Data.Common.DbParameter = cmd.CreateParameter
                            parametroBinario.ParameterName = StringLookup.nw(-1217742085) & campo.ToLower
                            parametroBinario.Value = valor
                            parametroBinario.Size = UBound(CType(valor, Byte()), 1) + 1
                            cmd.Parameters.Add(parametroBinario)
                            valor = parametroBinario.ParameterName

                        Case TiposDadosDB.dbMemo
                            If GravarTextoComoParametro Then
                                If valor Is Nothing Then
                                    valor = String.Empty
                                End If
                                Dim parametroMemo As System.Data.Common.DbParameter = cmd.CreateParameter
                                parametroMemo.ParameterName = StringLookup.nw(-1217742085) & campo.ToLower
                                parametroMemo.Value = DirectCast(valor, String)
                                parametroMemo.Size = DirectCast(valor, String).Length
                                cmd.Parameters.Add(parametroMemo)
                                valor = parametroMemo.ParameterName
                            Else
                                delimitador = StringLookup.nw(-1217748465)
                                If valor Is Nothing Then
                                    valor = String.Empty
                                ElseIf Trim(valor.ToString).Contains(StringLookup.nw(-1217748465)) Then
                                    valor = SqlConverte.ProcessaApostrofe(valor.ToString)
                                End If
                            End If

                    End Select

                    If bInserir Then
                        sSql = sSql & StringLookup.nw(-1217746597) & campo.ToLower & If(I < Dados.Campos.Count - 1, ";", ")")
                        SqlValues = SqlValues & delimitador & valor.ToString & delimitador & If(I < Dados.Campos.Count - 1, ";", StringLookup.nw(-1217746597))
                    Else
                        sSql = sSql & StringLookup.nw(-1217746597) & campo.ToLower & " = " & delimitador & valor.ToString & delimitador & If(I < Dados.Campos.Count - 1, ";", String.Empty) & StringLookup.nw(-1217746597)
                    End If
                End If
            Next

            If Right(sSql.Trim, 1) = ";" Then
                sSql = sSql.Trim
                sSql = Left(sSql, Len(sSql) - 1)
                sSql &= StringLookup.nw(-1217746597)
            End If

            If Right(SqlValues.Trim, 1) = ";" Then
                SqlValues = SqlValues.Trim
                SqlValues = Left(SqlValues, Len(SqlValues) - 1)
                SqlValues = SqlValues & StringLookup.nw(-1217746597)
            End If

            If bInserir AndAlso Right(sSql.Trim, 1) <> ")" Then
                sSql = sSql.Trim & " = '"
            End If

            If bInserir Then
                Select Case vInfo.Tipo
                    Case TiposDB.Access, TiposDB.SqlServer, TiposDB.SqLite
                        sSql = sSql & StringLookup.nw(-1217748294) & SqlValues & ")"
                    Case Else
                        sSql = sSql & StringLookup.nw(-1217748529) & SqlValues & ")"
                End Select
            ElseIf Criterios.Trim <> String.Empty Then
                sSql = sSql & " WHERE " & Criterios.Trim
                If Info.Tipo = TiposDB.SqLite Then
                    sSql &= StringLookup.nw(-1217742093)
                End If
            End If

            If Trim(sSql).Length > 0 Then
                SqlAplicada = sSql
                SqlAplicadaDoBanco = ConverteSqlParaBanco(sSql)

                If Not SomenteMontarSqlNaoGravar Then
                    Try
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = SqlAplicadaDoBanco
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        cmd = Nothing
                        rs = Nothing
                        ErrosRetorno = StringLookup.nw(-1217745877) & NomeTabela & "." & campoAtual & StringLookup.nw(-1217743591) & ex.Message
                        Return False
                    End Try
                End If
            End If

            cmd.Parameters.Clear()
            cmd.Dispose()
            cmd = Nothing
            rs = Nothing

            Return True

        Catch ex As Exception
            ErrosRetorno = StringLookup.nw(-1217745877) & NomeTabela & "." & campoAtual & StringLookup.nw(-1217743591) & ex.Message
            Return False
        End Try

    End Function

#End Region

#Region "Utilitários do NORRARA.Dados"

    Private Function DelimitadorValor(ByVal TipoFormatado As TiposDadosDB) As String
        Select Case TipoFormatado
            Case TiposDadosDB.dbDate
                Return CarData

            Case TiposDadosDB.dbMemo, TiposDadosDB.dbText

                Return """"

            Case Else
                Return String.Empty

        End Select
    End Function

    Private Function ValorPadraoNulo(ByVal TipoFormatado As TiposDadosDB) As String
        Select Case TipoFormatado
            Case TiposDadosDB.dbDate
                Return #1/1/1753#.ToString()
            Case TiposDadosDB.dbText, TiposDadosDB.dbMemo
                Return ""
            Case Else
                Return "NULL"
        End Select
    End Function


    Public Function TBContaRegistros(ByVal CampoContar As String,
                             ByVal NomeTabela As String,
                             Optional ByVal Criterio As String = "",
                             Optional ByRef ErrosRetorno As String = "") As Integer

        Dim Ret As Integer = 0
        Dim rs As Recordset = Nothing

        If TBExecutaSql("SELECT COUNT(" & CampoContar & ") FROM " & NomeTabela & (If(Criterio.Length = 0, String.Empty, MontaCriteriosSql(Criterio))), rs, ErrosRetorno, String.Empty, Nothing, False) > 0 Then
            Ret = rs.ValueInteger("Count")
        End If

        rs = Nothing

        Return Ret

    End Function


    ''' <summary>
    ''' Ler um campo específico de uma determinada tabela, baseado em um único critério de busca.
    ''' Normalmente usado para buscar códigos únicos como Códigos, CPF, RG, CNPJ e outros campos de identificação única
    ''' de registros.
    ''' </summary>
    ''' <param name="NomeCampo">Nome do campo a ser retornado.</param>
    ''' <param name="NomeTabela">Nome da tabela.</param>
    ''' <param name="Criterio">Critério de busca.</param>
    ''' <param name="ErrosRetorno">Erros de processamento.</param>
    ''' <returns>Retorna VAZIO em caso de erro ou quando não encontra o valor, o valor encontrado para o campo em caso de êxito.</returns>
    ''' <remarks></remarks>
    Public Function TBLerCampoTabela(ByVal NomeCampo As String,
                                     ByVal NomeTabela As String,
                                     ByVal Criterio As String,
                                     Optional ByRef ErrosRetorno As String = "") As String

        Dim itens As Integer
        Dim Retornar As String

        If Criterio Is Nothing OrElse Criterio.Length = 0 Then
            ErrosRetorno = "Necessário informar critérios de pesquisa."
            Return String.Empty
        End If

        Dim rs As Recordset = Nothing
        If TBExecutaSql("SELECT " & NomeCampo & " FROM " & NomeTabela & " WHERE " & Criterio, rs, ErrosRetorno, String.Empty, Nothing, False) <= 0 Then Return String.Empty

        Retornar = String.Empty
        If NomeCampo.Contains(";") Then
            For itens = 0 To NomeCampo.Split(";").Count - 1
                Retornar &= If(Retornar.Length = 0, String.Empty, ",") & rs.Value(itens).ToString
            Next
        Else
            Retornar = rs.Value(0).ToString
        End If

        rs = Nothing

        Return Retornar.Trim
    End Function

    Public Function TBLerCampoTabelaEx(ByVal NomesCampos As String,
                     ByVal NomeTabela As String,
                     ByVal Criterio As String,
                     Optional ByRef ErrosRetorno As String = "") As String()

        Dim itens As Integer

        If Criterio Is Nothing OrElse Criterio.Length = 0 Then
            ErrosRetorno = "Necessário informar critérios de pesquisa."
            Return {}
        End If

        Dim Retornar As String() = NomesCampos.Split(";")

        Dim rs As Recordset = Nothing
        If TBExecutaSql("SELECT " & NomesCampos & " FROM " & NomeTabela & " WHERE " & Criterio, rs, ErrosRetorno, String.Empty, Nothing, False) <= 0 Then

            For itens = 0 To Retornar.Count - 1
                Retornar(itens) = String.Empty
            Next

            Return Retornar
        End If

        For itens = 0 To Retornar.Count - 1
            Retornar(itens) = rs.Value(itens).ToString.Trim
        Next

        rs = Nothing

        Return Retornar
    End Function

    ''' <summary>
    ''' Obtém um novo ID baseado no campo código.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela a consultar.</param>
    ''' <param name="Campo">Nome do campo em que o ID estará guardado.</param>
    ''' <param name="Criterios">Critérios de busca para filtrar a faixa que será procurada na tabela. Ex.: tipodoc = 1</param>
    ''' <param name="AcharPrimeiroLivre">Ao invés de procurar o valor máximo tentará incrementar.</param>
    ''' <param name="ForcarConversaoNumerico"></param>
    ''' <param name="ComecaEmZero"></param>
    ''' <param name="ErrosRetorno">Em caso de erro, este erro será retornado aqui.</param>
    ''' <returns>Retorna o código encontrado ou o valor inicial ("0" ou "1") caso não encontre registros.</returns>
    ''' <remarks></remarks>
    Public Function TBNovoId(ByVal NomeTabela As String,
                                 Optional ByVal Campo As String = "codigo",
                                 Optional ByVal Criterios As String = "",
                                 Optional ByVal AcharPrimeiroLivre As Boolean = False,
                                 Optional ByVal ForcarConversaoNumerico As Boolean = False,
                                 Optional ByVal ComecaEmZero As Boolean = False,
                                 Optional ByVal CriterioAdicional As String = "",
                                 Optional ByRef ErrosRetorno As String = "") As String
        Dim rs As Recordset = Nothing

        Dim sSQL As String = String.Empty

        If AcharPrimeiroLivre Then
            'Caso esteja buscando o primeiro livre
            sSQL = "SELECT " & If(ForcarConversaoNumerico, StringLookup.nw(-1217743437), String.Empty) &
                   StringLookup.nw(-1217748318) & Campo & StringLookup.nw(-1217743411) & NomeTabela & StringLookup.nw(-1217746597) &
                   MontaCriteriosSql(Criterios & ";" & CriterioAdicional & StringLookup.nw(-1217743402) &
                                     Campo & " FROM " & NomeTabela & " " &
                                     MontaCriteriosSql(Criterios & " AND " & Campo & " = " & NomeTabela & "." & Campo & StringLookup.nw(-1217743798), True) & ")", True) &
                   " ORDER BY " & Campo
        Else
            'Apenas um incremento

            sSQL = "SELECT " & If(ForcarConversaoNumerico, StringLookup.nw(-1217743437), String.Empty) &
                   StringLookup.nw(-1217748318) & Campo & StringLookup.nw(-1217743751) & NomeTabela & StringLookup.nw(-1217746597) &
                   MontaCriteriosSql(Criterios & ";" & CriterioAdicional, True)

        End If

        If Me.TBExecutaSql(sSQL, rs, ErrosRetorno, String.Empty, Nothing, False) > 0 Then
            Return Math.Max(If(ComecaEmZero, 0, 1), rs.ValueDouble(0, 9)).ToString
        Else
            Return If(ComecaEmZero, "0", "1")
        End If

    End Function

    ''' <summary>
    ''' Executa uma busca em uma tabela e seleciona o próximo, o anterior, o primeiro ou o último registro em relação ao código atual.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela a ser utilizada.</param>
    ''' <param name="CamposRetorno">Nome dos campos a serem retornados, a ordenação é baseada nestes campos.</param>
    ''' <param name="Criterios">Critérios para busca das direções.</param>
    ''' <param name="CampoCodigoAtual">Nome do campo codigo atual.</param>
    ''' <param name="CodigoAtual">Valor do código atual que será utilizado como base para busca.</param>
    ''' <param name="MoverPara">Direção e critério que será utilizado na busca.</param>
    ''' <returns>Em caso de não encontrar linha alguma retornará valores vazios para cada campo.</returns>
    Public Function TBMovimenta(ByVal NomeTabela As String, ByVal CamposRetorno As String, ByVal Criterios As String,
                                ByVal CampoCodigoAtual As String, ByVal CodigoAtual As String, Optional MoverPara As TiposMov = TiposMov.Primeiro) As String()
        Dim rs As Recordset = Nothing

        Select Case MoverPara
            Case TiposMov.Primeiro
                If TBExecutaSql("SELECT " & CamposRetorno & " FROM " & NomeTabela & MontaCriteriosSql(Criterios) & " ORDER BY " & CamposRetorno, rs, String.Empty, String.Empty, , False) > 0 Then
                    rs.MoveFirst()

                End If

            Case TiposMov.Ultimo

                Dim CampoInverso As String
                If CamposRetorno.Contains(";") Then
                    CampoInverso = Replace(CamposRetorno, ";", " DESC, ", 1) & " DESC"
                Else
                    CampoInverso = CamposRetorno & " DESC"
                End If

                If TBExecutaSql("SELECT " & CamposRetorno & " FROM " & NomeTabela & MontaCriteriosSql(Criterios) & " ORDER BY " & CampoInverso, rs, String.Empty, String.Empty, , False) > 0 Then
                    rs.MoveFirst()
                End If


            Case TiposMov.Anterior
                If TBExecutaSql("SELECT " & CamposRetorno & " FROM " & NomeTabela & MontaCriteriosSql(Criterios & (" AND " & CampoCodigoAtual & " < " & CodigoAtual)) & " ORDER BY " & CamposRetorno, rs, String.Empty, String.Empty, , False) > 0 Then
                    rs.MoveLast()
                End If

            Case TiposMov.Proximo

                If TBExecutaSql("SELECT " & CamposRetorno & " FROM " & NomeTabela & MontaCriteriosSql(Criterios & (" AND " & CampoCodigoAtual & " > " & CodigoAtual)) & " ORDER BY " & CamposRetorno, rs, String.Empty, String.Empty, , False) > 0 Then
                    rs.MoveFirst()
                End If

        End Select

        Dim arrCampos As New List(Of String), arrCamposResposta() As String
        arrCamposResposta = Split(CamposRetorno, ";")

        If rs IsNot Nothing AndAlso rs.RecordCount > 0 Then
            'Preenche os dados da tabela.

            For Each ColunaAtual As String In arrCamposResposta
                'Copia para a tabela.
                arrCampos.Add(rs.ValueStr(ColunaAtual))
            Next

        Else

            For Each ColunaAtual As String In arrCamposResposta
                arrCampos.Add(String.Empty)
            Next

        End If
        rs = Nothing

        Return arrCampos.ToArray

    End Function


#End Region

#Region "Funções gerais de informação de banco de dados"

    ''' <summary>
    ''' Informações do banco de dados.
    ''' </summary>
    Public ReadOnly Property Info() As InfoDB
        Get
            Return vInfo
        End Get
    End Property

    Public Overridable Sub DBFechar()
        Try
            If vConexao IsNot Nothing Then
                If vConexao.State = System.Data.ConnectionState.Open Then vConexao.Close()
                If vConexao.State = System.Data.ConnectionState.Closed Then vConexao.Dispose()
                vConexao = Nothing
            End If
        Catch
            If vConexao IsNot Nothing Then
                vConexao = Nothing
            End If
        End Try
    End Sub

    Public Function DBConectado() As Boolean

        If vConexao IsNot Nothing AndAlso vConexao.State = ConnectionState.Open Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Funções de apoio"

    Friend Function ConverteTipo(ByVal Tipo As Type, ByVal Tamanho As Integer, ByVal AutoIncremento As Boolean) As TiposDadosDB
        Return SqlConverte.TypeParaTiposDadosDB(Tipo, Tamanho, AutoIncremento)
    End Function

    Friend Function TipoDadosParaType(ByVal TipoDados As TiposDadosDB) As Type
        Return SqlConverte.TiposDadosDBParaType(TipoDados)
    End Function

    ''' <summary>
    ''' Conexão atual com o banco de dados.
    ''' </summary>
    Public Function Conexao() As System.Data.Common.DbConnection
        Return vConexao
    End Function

    ''' <summary>
    ''' Método que monta os critérios de busca do Jet.
    ''' </summary>
    ''' <param name="SqlWhere">Critérios de busca para serem convertidos.</param>
    ''' <param name="AdWhere">Define se deve ou não adicionar o WHERE.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MontaCriteriosSql(ByVal SqlWhere As String, Optional ByVal AdWhere As Boolean = True) As String

        SqlWhere = Trim(SqlWhere)

        'Se não houver filtro retorna vazio
        If SqlWhere.Equals(String.Empty) Then Return ""

        If LCase(Left(SqlWhere, 4)) = "and " OrElse LCase(Left(SqlWhere, 4)) = "or " Then
            Return (If(AdWhere, " WHERE ", "")) & Right(SqlWhere, Len(SqlWhere) - 3)
        ElseIf LCase(Left(SqlWhere, 3)) = "or" OrElse LCase(Left(SqlWhere, 3)) = "and" Then
            Return (If(AdWhere, " WHERE ", "")) & Right(SqlWhere, Len(SqlWhere) - 2)
        ElseIf LCase(Left(SqlWhere, 5)) = "where" Then
            Return " " & SqlWhere
        Else
            Return (If(AdWhere, " WHERE ", "")) & SqlWhere
        End If

    End Function

    ''' <summary>
    ''' Caractere de comparação LIKE de acordo com o banco de dados.
    ''' </summary>
    Public ReadOnly Property CarLike As String
        Get
            Return CarLikeSql(vInfo.Tipo, False)
        End Get
    End Property

    ''' <summary>
    ''' Caractere de comparação LIKE com apóstrofe de abertura.
    ''' </summary>
    Public ReadOnly Property CarLike1 As String
        Get
            Return CarLikeSql(vInfo.Tipo, True)
        End Get
    End Property

    Friend Shared Function CarLikeSql(ByVal Tipo As TiposDB, ByVal vSlindo1 As Boolean) As String

        Select Case Tipo
            Case TiposDB.Access
                Return If(vSlindo1, "'", "%")

            Case TiposDB.SqlServer
                Return If(vSlindo1, "'", "%")

            Case Else
                Return "%"

        End Select

    End Function

    Public ReadOnly Property CarData As String
        Get
            Return CarDataSql(vInfo.Tipo)
        End Get
    End Property

    Friend Shared Function CarDataSql(ByVal Tipo As TiposDB) As String

        Return If(Tipo = TiposDB.Access, "#", "'")

    End Function

    ''' <summary>
    ''' Descreve os critérios de busca de uma instrução SQL.
    ''' </summary>
    ''' <param name="Sql">Instrução SQL a ser formatada. Não pode conter instruções como ORDER, SELECT, DISTINCT, HAVING, etc. Apenas os filtros como WHERE e LIKE.</param>
    ''' <param name="listaTabelas">Define quantas e quais tabelas existem na estrutura.</param>
    ''' <param name="IncluirNomeTabela">Incluir o nome da tabela na consulta, normalmente sugerido para processamento de "JOIN" com duas ou mais tabelas.</param>
    ''' <returns>Retorna a descrição dos critérios.</returns>
    Public Function DescreverCriterios(ByVal Sql As String, ByRef listaTabelas As ITabelas, Optional ByVal IncluirNomeTabela As Boolean = False) As String
        Dim converte As New SqlConverte()
        Return converte.DescreveCriterios(Sql, listaTabelas, IncluirNomeTabela)

    End Function

    ''' <summary>
    ''' Processa uma instrução SQL antes de enviar ao servidor, adaptando-a ao banco de dados em uso.
    ''' </summary>
    ''' <param name="Sql"></param>
    ''' <returns></returns>
    Friend Function ConverteSqlParaBanco(ByVal Sql As String) As String
        Select Case Info.Tipo

            Case TiposDB.SqLite
                Return TextTransformer.Normalize(Sql, bCaseSensitive)

            Case TiposDB.SqlServer

                Return TextNormalizer2.Normalize(Sql)

            Case TiposDB.Access
                Return TextNormalizer.Normalize(Sql)

            Case Else
                Return Sql


        End Select

    End Function

    Public Function CDataDB(ByVal DataProcessar As Date, Optional ByVal AdicionarSeparadorData As Boolean = True) As String
        Return DataHora.CDataDB(DataProcessar, vInfo.Tipo, AdicionarSeparadorData, CarData)
    End Function

    Public Function CDataDB(ByVal DataProcessar As String, Optional ByVal AdicionarSeparadorData As Boolean = True) As String
        Return DataHora.CDataDB(DataProcessar, vInfo.Tipo, AdicionarSeparadorData, CarData)
    End Function
    Public Function CDataDB() As String
        Return DataHora.CDataDB(#1/1/1753#.ToString, vInfo.Tipo, True, CarData)
    End Function

#End Region

#Region "Retorno de informações da base de dados"


    Friend Overridable Function LerSchema(ByVal NomeTabela As String) As System.Data.Common.DbDataReader

        Dim dt As System.Data.Common.DbDataReader = Nothing
        If Info.Tipo = TiposDB.SqLite Then
            If NomeTabela.Trim.ToLower.Equals("columns") Then
                NomeTabela = "PRAGMA table_info"
            ElseIf NomeTabela.Trim.ToLower.Equals("norrara_infodb") Then
                NomeTabela = "sqlite_master"
            End If

            Dim sqLiteCommand As System.Data.SQLite.SQLiteCommand = vConexao.CreateCommand
            If NomeTabela.Trim.Length = 0 Then
                ' Lista de tabelas e views: nome e tipo, que DBRetornaListaTabelas usa para deixar as views de fora.
                sqLiteCommand.CommandText = "SELECT name, type FROM sqlite_master WHERE type IN ('table', 'view')"
            Else
                sqLiteCommand.CommandText = "SELECT * FROM " & NomeTabela.Trim.ToLower & " WHERE type = 'table'"
            End If
            sqLiteCommand.CommandType = CommandType.Text
            dt = sqLiteCommand.ExecuteReader

        ElseIf Info.Tipo = TiposDB.Access Then
            dt = vConexao.GetSchema(NomeTabela).CreateDataReader
        Else
            Dim restrictions() As String = New String() {vInfo.BaseDados}
            dt = vConexao.GetSchema("Tables", restrictions).CreateDataReader
        End If

        Return dt

    End Function

    Public Function DBEstaLocal() As Boolean

        Dim servidor As String = Replace(Info.BaseDados, "/", "\"), caminho As String = Replace(Info.Servidor, "/", "\")

        If Info.IsFile() Then

            If Len(servidor) > 3 AndAlso Mid(servidor, 2, 2) = ":\" Then
                'UNIDADE
                Return True
            ElseIf Len(servidor) > 2 AndAlso Left(servidor, 2) = "\\" AndAlso InStr(3, servidor, "\") > 0 Then

                If LCase(Trim(Replace(Left(servidor, InStr(3, servidor, "\")), "\", ""))) = LCase(Trim(Geral.NomeMaquina)) Then
                    Return True
                End If

            End If
        Else
            'LOCAL É O MESMO NOME DA MÁQUINA

            'COMPARA COM O NOME DA MÁQUINA ATUAL
            If InStr(3, caminho, "\") > 0 Then
                caminho = Trim(Replace(Left(caminho, InStr(3, caminho, "\")), "\", ""))
            End If

            If LCase(Trim(caminho)) = LCase(Trim(Geral.NomeMaquina)) Then
                Return True
            End If
        End If


        Return False
    End Function

#End Region

#Region "Lista de opções"

    ''' <summary>
    ''' Retorna lista de códigos e tabelas correspondentes filtrando por criterios e tabela informados. Ou uma lista de descrições.
    ''' </summary>
    ''' <param name="SQL">Instrução SQL para executar e retornar informações em lista com descrições e código.</param>
    ''' <param name="CodigoNumerico">Define se o campo código é numérico assim retorna apenas números como código de encontrar</param>
    ''' <param name="IncluirOpcaoNenhum">Incluir uma opção com campo em branco e texto "Nenhum" no início.</param>
    ''' <param name="InverteCodigoDescricao">Inverte a ordem, onde descrição vai no valor e código na descrição.</param>
    ''' <param name="IncluirOpcaoPadrao">Incluir uma opção com campo em branco e texto "Padrão" no início.</param>
    ''' <param name="IncluirOpcaoTodos">Incluir uma opção com campo em branco e texto "Todos" no início.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TBColecaoSql(ByVal SQL As String,
                                 Optional ByVal CodigoNumerico As Boolean = True,
                                 Optional ByVal IncluirOpcaoNenhum As Boolean = True,
                                 Optional ByVal InverteCodigoDescricao As Boolean = True,
                                 Optional ByVal IncluirOpcaoPadrao As Boolean = False,
                                 Optional ByVal IncluirOpcaoTodos As Boolean = False) As List(Of String)

        Dim arrLista As New List(Of String)

        If IncluirOpcaoNenhum Then
            If CodigoNumerico Then

                If InverteCodigoDescricao Then
                    arrLista.Add("x;Nenhum")
                Else
                    arrLista.Add("0;Nenhum")
                End If

            Else

                arrLista.Add("N;Nenhum")
            End If

        End If

        If IncluirOpcaoPadrao Then
            If CodigoNumerico Then

                If InverteCodigoDescricao Then
                    arrLista.Add("x;Padrão")
                Else
                    arrLista.Add("1;Padrão")
                End If

            Else

                arrLista.Add("D;Padrão")
            End If

        End If

        If IncluirOpcaoTodos Then
            If CodigoNumerico Then
                If InverteCodigoDescricao Then
                    arrLista.Add("x;Todos")
                Else
                    arrLista.Add("-1;Todos")
                End If
            Else

                arrLista.Add("T;Todos")
            End If
        End If

        If Me.DBConectado Then

            Dim rs As Recordset = Nothing
            If Me.TBExecutaSql(SQL, rs, String.Empty, String.Empty, , False) > 0 Then

                While Not rs.EOF
                    If InverteCodigoDescricao Then
                        arrLista.Add(rs.ValueStr(1) & ";" & If(CodigoNumerico, CStr(Val(rs.Value(0))), rs.ValueStr(0)))
                    Else
                        arrLista.Add(If(CodigoNumerico, CStr(Val(rs.Value(0))), rs.ValueStr(0)) & ";" & rs.ValueStr(1))
                    End If
                    rs.MoveNext()
                End While

            End If
            rs = Nothing

        End If

        If arrLista.Count <= 0 AndAlso Not IncluirOpcaoNenhum Then

            If CodigoNumerico Then
                arrLista.Add("0;Nenhum")
            Else
                arrLista.Add("N;Nenhum")
            End If
        End If

        Return arrLista

    End Function

#End Region

End Class
End Namespace
