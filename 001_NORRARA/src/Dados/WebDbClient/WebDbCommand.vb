Namespace Dados.WebDbClient
''' <summary>
''' Representa uma string SQL ou estrutura de tabela a ser executada no WebDb.
''' </summary>
''' <remarks>Veja as propriedades e comandos do <see cref="WebDbConnection">WebDbConnection</see> para processar as strings SQL no WebDb.</remarks>
<Security.SecuritySafeCritical()> _
Public NotInheritable Class WebDbCommand
Inherits System.Data.Common.DbCommand

    ''' <summary>
    ''' Usado pelo comando executar do WebDb para aplicar um pacote de dados enviado via SqlScript
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CommandImportDataPack As String = "[importar-dados-pacote]"
    ''' <summary>
    ''' Usado para testar a conexão com o servidor WebDb sem necessidade de acesso ao banco de dados.
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CommandTestConnection As String = "[testa-conexao]"
    ''' <summary>
    ''' Usado pelo comando executar do WebDb para atualizar as tabelas do servidor enviando um SqlScript
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CommandUpdateDataStructure As String = "[atualizar-tabelas]"
    ''' <summary>
    ''' Marca de resultado de uma string SQL que não é de seleção.
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CommandReturnNonSelectOk As String = "[webdb-resultado-ok]"
    ''' <summary>
    ''' Marca de resultado de uma string SQL de seleção com dados.
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CommandReturnSelectOk As String = "[webdb-resultado-ok-dados]"

    Private pTransaction As WebDbTransaction
    Private pConnection As WebDbConnection = Nothing
    Private pParameters As WebDbParameterCollection = Nothing
    Private pCommandTimeOut As Integer
    Private pCommandText As String
    Private pCommandType As System.Data.CommandType
    Private pDesignTimeVisible As Boolean
    Private pUpdateRowSource As System.Data.UpdateRowSource

    Public Sub New()
        Me.CommandTimeout = 720
        Me.CommandText = String.Empty
        Me.CommandType = Data.CommandType.Text
        Me.DesignTimeVisible = False
        Me.UpdatedRowSource = Data.UpdateRowSource.None
        pParameters = New WebDbParameterCollection
    End Sub

#Region "Propriedades Públicas - Não aplicável"
    Public Overrides Property CommandTimeout() As Integer
        Get
            Return pCommandTimeOut
        End Get
        Set(ByVal value As Integer)
            pCommandTimeOut = value
        End Set
    End Property

    ''' <summary>
    ''' Recupera ou define o comando SQL a ser executado.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property CommandText() As String
        Get
            Return pCommandText
        End Get
        Set(ByVal value As String)
            pCommandText = value
        End Set
    End Property

    ''' <summary>
    ''' Não usada pelo WebDbCommand, que permite apenas o uso do Text.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property CommandType() As System.Data.CommandType
        Get
            Return pCommandType
        End Get
        Set(ByVal value As System.Data.CommandType)
            pCommandType = value
        End Set
    End Property

    ''' <summary>
    ''' Caso o WebDbCommand esteja conectado a um componente visual habilitando consultas WYSIWYG em tempo de design, esta propriedade deve retornar True.<br/>
    ''' Apenas para compatibilidade com objetos AdoDataset e outros wrappers.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property DesignTimeVisible() As Boolean
        Get
            Return pDesignTimeVisible
        End Get
        Set(ByVal value As Boolean)
            pDesignTimeVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Controla a maneira pela qual os resultados dos comandos são inseridos de volta no DataTable
    ''' Não aplicado ao WebDbCommand
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property UpdatedRowSource() As System.Data.UpdateRowSource
        Get
            Return pUpdateRowSource
        End Get
        Set(ByVal value As System.Data.UpdateRowSource)
            pUpdateRowSource = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Obtém ou define o objeto <see cref="WebDbTransaction">WebDbTransaction</see> a ser usado para todas as strings SQL do comando.<br/>
    ''' Dentro de uma transação as strings SQL são acumuladas em vez de enviadas.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Property DbTransaction() As System.Data.Common.DbTransaction
        Get
            Return pTransaction
        End Get
        Set(ByVal value As System.Data.Common.DbTransaction)
            pTransaction = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o objeto <see cref="WebDbConnection">WebDbConnection</see> usado para as conexões com o servidor WebDb.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Property DbConnection() As System.Data.Common.DbConnection
        Get
            Return pConnection
        End Get
        Set(ByVal value As System.Data.Common.DbConnection)
            pConnection = value
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection() As System.Data.Common.DbParameterCollection
        Get
            Return pParameters
        End Get
    End Property

    Protected Overrides Function CreateDbParameter() As System.Data.Common.DbParameter
        Return New WebDbParameter
    End Function

    ''' <summary>
    ''' Cancela a execução de um objeto <b>WebDbCommand</b><br/>
    ''' Não é aplicado no WebDbCommand.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Cancel()
        'Não aplicável
    End Sub

    ''' <summary>
    ''' Cria uma versão preparada (ou compilada) do comando no instância do SGBD.
    ''' Não é aplicável no WebDbCommand.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Prepare()
        'Não aplicável
    End Sub

    ''' <summary>
    ''' Executa uma instrução SQL sem retorno de registros.<br/>
    ''' Dentro de uma transação a instrução é apenas acumulada e 0 é retornado.
    ''' </summary>
    ''' <returns>O valor numérico informado na resposta do WebDb ou 0.</returns>
    ''' <remarks></remarks>
    Public Overrides Function ExecuteNonQuery() As Integer
        If pTransaction Is Nothing Then
            Dim RetornoTexto As String = DirStructWebCommand(Me.CommandText)
            Dim CodigoDados As String = ".php" & CStr(CByte(255)) & "" & WebDbConnection.WebDbReturnCodes.ReturningData.ToString() & ""
            Dim CodigoOk As String = ".php" & CStr(CByte(254)) & "" & WebDbConnection.WebDbReturnCodes.IsOk.ToString() & ""
            If RetornoTexto.Length > 0 Then
                If RetornoTexto.StartsWith(CodigoDados) OrElse RetornoTexto.StartsWith(CodigoOk) Then
                    Dim Posicao As Integer = RetornoTexto.IndexOf("")
                    Dim Afetados As Integer = 0
                    If RetornoTexto.Length > Posicao Then
                        Afetados = Numeros.ValInt(RetornoTexto.Substring(Posicao))
                    End If
                    Return Afetados
                End If
            End If
            If RetornoTexto.Length > 0 Then Throw New Exception(RetornoTexto)
            Return 0 'IsOk: o servidor não informa registros afetados
        Else
            pTransaction._commands.Add(Me.CommandText)
            Return 0
        End If
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Throw New NotSupportedException
    End Function

    Protected Overrides Function ExecuteDbDataReader(ByVal behavior As System.Data.CommandBehavior) As System.Data.Common.DbDataReader
        'Executa e recupera como se fosse uma instrução Select
        Const CodigoDominantePositivo As Byte = 255
        Const CodigoSub As WebDbConnection.WebDbReturnCodes = WebDbConnection.WebDbReturnCodes.ReturningData

        Dim RetornoTexto As String = DirStructWebCommand(Me.CommandText)
        Dim CodigoRetornoOK As String = ".php" & CStr(CodigoDominantePositivo) & "" & CodigoSub.ToString() & ""
        If RetornoTexto.Length > 0 AndAlso RetornoTexto.StartsWith(CodigoRetornoOK) Then
            Dim CRIndex = CodigoRetornoOK.Length
            RetornoTexto = RetornoTexto.Substring(CRIndex)
            Return New WebDbDataReader(RetornoTexto, False)
        Else
            Throw New Exception(RetornoTexto)
        End If
    End Function

    Private Function DirStructWebCommand(ByVal SqlCommand As String) As String
        If pConnection Is Nothing OrElse pConnection.State <> Data.ConnectionState.Open Then
            Throw New InvalidOperationException("A conexão não está aberta, operação inválida. Abra a conexão com o método Open da classe WebDbConnection.")
        End If

        Dim ConStrBuilder As New WebDbConnectionStringBuilder With {.ConnectionString = pConnection.ConnectionString}
        Dim WebDatabase As String = Trim(Validacoes.NaoNulo(ConStrBuilder.Item("database"), String.Empty, False))
        Dim WebServer As String = Trim(Validacoes.NaoNulo(ConStrBuilder.Item("server"), String.Empty, False))
        Dim WebUser As String = Trim(Validacoes.NaoNulo(ConStrBuilder.Item("user"), String.Empty, False))
        Dim WebPassword As String = Trim(Validacoes.NaoNulo(ConStrBuilder.Item("password"), String.Empty, False))
        Dim WebNameApp As String = Trim(Validacoes.NaoNulo(ConStrBuilder.Item("nomeapp"), String.Empty, False))
        Dim WebVersionApp As String = Trim(Validacoes.NaoNulo(ConStrBuilder.Item("versionapp"), String.Empty, False))
        Dim WebConnectionTimeOut As Integer = Numeros.ValInt(Validacoes.NaoNulo(ConStrBuilder.Item("connectiontimeout"), String.Empty, False))
        Dim AnoPonto As Date = #1/1/1753#
        If Numeros.ValInt(Trim(Validacoes.NaoNulo(ConStrBuilder.Item("DI"), String.Empty, False))) > 0 Then
            AnoPonto = New Date(Numeros.ValInt(Trim(Validacoes.NaoNulo(ConStrBuilder.Item("II"), String.Empty, False))),
                                Numeros.ValInt(Trim(Validacoes.NaoNulo(ConStrBuilder.Item("MI"), String.Empty, False))),
                                Numeros.ValInt(Trim(Validacoes.NaoNulo(ConStrBuilder.Item("DI"), String.Empty, False)))
                                )
        Else
            Dim AnoPontoStr As String = Trim(Validacoes.NaoNulo(ConStrBuilder.Item("II"), String.Empty, False))
            Dim ErroData As String = String.Empty
            AnoPonto = DataHora.CDateEx(AnoPontoStr, ErroData, False)
        End If
        Dim ChavesIni As New ArquivosIni
        ChavesIni.Item("[w1299r2]", "database") = WebDatabase
        ChavesIni.Item("[w1299r2]", "user") = WebUser
        ChavesIni.Item("[w1299r2]", "password") = WebPassword
        ChavesIni.Item("[w1299r2]", "nomeapp") = WebNameApp
        ChavesIni.Item("[w1299r2]", "versionapp") = WebVersionApp
        ChavesIni.Item("[w1299r2]", "connectiontimeout") = WebConnectionTimeOut.ToString
        If Parameters IsNot Nothing AndAlso Parameters.Count > 0 Then
            Dim WebDbGuids As String = DirectCast(Parameters, WebDbParameterCollection).Serialize
            Dim EStr As Exception = Nothing, En As System.Text.Encoding = Nothing
            WebDbGuids = Conversoes.ConverteParaBase64(WebDbGuids, EStr, En)
            If EStr IsNot Nothing Then
                Throw New Exception(EStr.Message)
            Else
                ChavesIni.Item("[w1299r2]", "guids") = WebDbGuids
            End If
            WebDbGuids = Nothing
        End If

        Dim WebDbMode As ModeWebDb = WebDbCommand.ModeWebDb.AsData
        Select Case SqlCommand.ToLower
            Case "<sqlbypass />"
                WebDbMode = WebDbCommand.ModeWebDb.AsLog
            Case "<licenciar-web-db />"
                WebDbMode = WebDbCommand.ModeWebDb.AsLicense
                'Nome do token de acesso (token enviado em partes)
                Dim LicenceToken As String = Trim(Validacoes.NaoNulo(ConStrBuilder.Item("client"), String.Empty, False))
                LicenceToken = XHtml.GravarTagXml("token", Seguranca.Cripto.CriptoPadrao(LicenceToken, "<chave-licenca>", False, True))
                Dim LicenceAddress As String = XHtml.GravarTagXml("address", Trim(Validacoes.NaoNulo(ConStrBuilder.Item("address"), String.Empty, False)))
                Dim LicenceName As String = XHtml.GravarTagXml("name", Trim(Validacoes.NaoNulo(ConStrBuilder.Item("name"), String.Empty, False)))
                Dim SerialData As String = XHtml.GravarTagXml("licenceDate",
                                                              XHtml.GravarTagXml("day", AnoPonto.Day.ToString()) &
                                                              XHtml.GravarTagXml("month", AnoPonto.Month.ToString()) &
                                                              XHtml.GravarTagXml("year", AnoPonto.Year.ToString())
                                                            )
                Dim GroupData As String = XHtml.GravarTagXml("licenceGroup", LicenceToken & LicenceAddress & LicenceName & SerialData)
                ChavesIni.Item("[w1299r2]", "command") = GroupData
            Case Else
                'Código comum
                ChavesIni.Item("[w1299r2]", "command") = SqlCommand
        End Select

        'Autoliberação da conexão
        ConStrBuilder = Nothing

        Dim Saida As String = String.Empty 'Variável de processamento das mensagens de erro do envio
        Dim ComplementoUrl As String = "" & CStr(WebDbMode) & "" & Geral.NomeMaquina()
        Dim Hash As Byte() = Nothing
        Dim ErroLocal As String = String.Empty
        Dim SignatureMac As String = Seguranca.Hash.HashMD5(".php" & DataHora.DataHoraUtc0().ToString("HHmmss") & ChrW(250) & ComplementoUrl & ChrW(251),
                                                           True, Hash, ErroLocal)
        Dim CriptoSegurity As String = Seguranca.Cripto.CriptoPadrao(ChavesIni.ToString, SignatureMac, False, True)
        Dim TimeOut As Integer = -1
        If Me.CommandTimeout > 0 Then
            TimeOut = (Me.CommandTimeout) * 1000
        End If
        ErroLocal = String.Empty
        Dim RetornoHttp As String = Trim(Rede.HttpTCP.UploadString(Arquivos.AdDirSep(WebServer, True, ErroLocal, False) & "dbwebexec" & ComplementoUrl, Saida, TimeOut, False, String.Empty, CriptoSegurity, Nothing))

        Dim WebDbConnectionStatus As WebDbConnection.WebDbReturnCodes = WebDbConnection.WebDbReturnCodes.Unknown
        If RetornoHttp.Length > 0 AndAlso Not RetornoHttp.StartsWith("NOT_FOUND") Then
            RetornoHttp = Seguranca.Cripto.DesCriptoPadrao(RetornoHttp, SignatureMac, False, True)
            WebDbConnectionStatus = Val(Formatacao.So_Numeros(Left(RetornoHttp, 5), False))  'Recupera o resultado do processamento do Web-Db
        End If
        If Saida.Length() > 0 Then
            Throw New Exception(Saida)
        Else
            If WebDbConnectionStatus = WebDbConnection.WebDbReturnCodes.Unknown Then
                Throw New Exception(If(RetornoHttp.Length = 0, "Não houve resposta do Web-Db Server.", RetornoHttp))
            ElseIf WebDbConnectionStatus = WebDbConnection.WebDbReturnCodes.IsOk Then
                Return String.Empty
            ElseIf WebDbConnectionStatus = WebDbConnection.WebDbReturnCodes.ReturningData Then
                If WebDbMode = WebDbCommand.ModeWebDb.AsLicense Then
                    'Validação das chaves de Licença e Serial
                    Dim Serial As New Recordset
                    ErroLocal = String.Empty
                    If Serial.OpenFromIni(Split(RetornoHttp, ChrW(254), -1, CompareMethod.Binary), ErroLocal) AndAlso Serial.FieldIndex("token") > 0 AndAlso Serial.ValueStr("token") IsNot Nothing AndAlso Serial.ValueStr("token") <> String.Empty Then
                        Return RetornoHttp 'Chave da sessão estabelecida
                    Else
                        Throw New UnauthorizedAccessException("Chave de autenticação não permitida.")
                    End If
                ElseIf WebDbMode <> 0 AndAlso WebDbMode = WebDbCommand.ModeWebDb.AsData Then
                    Return RetornoHttp
                Else
                    Return String.Empty
                End If
            Else
                'Caso o Código de retorno seja diferente de todos dá erro desconhecido
                If RetornoHttp.Length > 5 Then
                    Throw New Data.DataException(Right(RetornoHttp, RetornoHttp.Length - 5))
                Else
                    Throw New Data.DataException("Ocorreu um erro desconhecido. Não foi possível processar a resposta do Web-Db Server.")
                End If
            End If
        End If
    End Function

    Public Enum ModeWebDb
        AsLog = 0                                   'Como Log <SQLByPass>
        AsLicense = 1                               'Transfere a chave secundária e os dados de grupo e serial para receber um login no WebDb
        AsData = 2                                  'Padrão = 2 - Como dados
    End Enum
End Class
End Namespace
