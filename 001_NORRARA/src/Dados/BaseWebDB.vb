' A BaseDados backend that connects through the WebDbClient classes. DBAbrirToken decrypts a
' token, reads it as INI lines and passes the DADOSWEBDB values to DBAbrir, which builds the
' connection string from them and from the fields of Licenca. Licenca must be set before opening.
' Otherwise reading its fields throws, and the error comes back as ErrosRetorno with a False
' result. Schema and maintenance operations either return False with a message or throw
' NotSupportedException. Successful SQL execution clears the base cache through LimparCache.
Imports System.Security


Namespace Dados
<Security.SecuritySafeCritical()> _
Public NotInheritable Class BaseWebDB
    Inherits BaseDados

    ''' <summary>
    ''' Separador das linhas INI do token decifrado: o mesmo Chr(254) de WebDbConnectionStringBuilder.GetTokenId.
    ''' </summary>
    Private Const Splitter2 As Char = ChrW(254)

    Public Sub New()
        MyBase.New()
        Licenca = Nothing
    End Sub

    Public Property Licenca() As NORRARA.Licencas.Lorrania.LicencasWebDB

    Public Overloads Function DBAbrirToken(ByVal TokenAcesso As String, Optional ByVal SegundosTimeOut As Integer = 720, Optional ByRef ErrosRetorno As String = "", Optional ByVal IniciarPadroesConexao As Boolean = True, Optional ByVal CharSet As String = "utf8", Optional ByVal CaseSensitive As Boolean = False, Optional ByVal Servidor As String = "") As Boolean
        ' The token is decrypted first. A Nothing or empty result stops the method before any INI
        ' parsing.
        TokenAcesso = Seguranca.Cripto.DesCriptoPadrao(TokenAcesso, "Token de Acesso", False, True)

        If (TokenAcesso Is Nothing OrElse TokenAcesso.Length = 0) Then
            ErrosRetorno = "Token de Acesso não informado"
            Return False
        End If

        Dim TokenTratado As New ArquivosIni

        ' This is reset so that the only message returned is the one CarregarIni reports.
        ErrosRetorno = String.Empty
        If (Not TokenTratado.CarregarIni(Split(TokenAcesso, Splitter2), ErrosRetorno)) Then
            Return False
        End If

        Dim Servidor_ini As String = TokenTratado.VariavelIni("DADOSWEBDB", "servidor")
        Dim Usuario_ini As String = TokenTratado.VariavelIni("DADOSWEBDB", "sdsdsd")
        Dim Senha_ini As String = TokenTratado.VariavelIni("DADOSWEBDB", "senha")

        TokenTratado = Nothing

        ' The INI "servidor" value is passed in the TokenId position, so it ends up under the Base
        ' key. The Servidor argument of this method becomes the server, which is localhost when
        ' left empty.
        Return DBAbrir(Servidor, Servidor_ini, Usuario_ini, Senha_ini, SegundosTimeOut, ErrosRetorno, IniciarPadroesConexao, CharSet, CaseSensitive)

    End Function

    Public Overrides Function DBAbrir(ByVal Servidor As String, ByVal TokenId As String, ByVal Usuario As String, ByVal Senha As String, Optional ByVal SegundosTimeOut As Integer = 720, Optional ByRef ErrosRetorno As String = "", Optional ByVal IniciarPadroesConexao As Boolean = True, Optional ByVal CharSet As String = "utf8", Optional ByVal CaseSensitive As Boolean = False) As Boolean
        Try
            ' Both Nothing and an empty string fall back to localhost.
            If ((Servidor Is Nothing) OrElse (Servidor.Length = 0)) Then
                Servidor = "localhost"
            End If

            Dim Parametros As New NORRARA.Dados.WebDbClient.WebDbConnectionStringBuilder()

            Parametros.Add("Server", Servidor)

            Parametros.Add("Base", TokenId)
            Parametros.Add("user", Usuario)
            ' The connection string carries the SHA1 hash of the password, while vInfo.Senha below
            ' keeps the text that was passed in.
            Parametros.Add("password", Seguranca.Hash.HashSHA1(Senha, True))

            ' Val takes the leading number of the value. For example "12a" gives 12, and text with
            ' no leading digits gives 0.
            Parametros.Add("IdSis", Val(Licenca.IdSistema))
            Parametros.Add("VersaoSistema", Licenca.VersaoSistema)
            Parametros.Add("EdicaoSistema", Licenca.EdicaoSistema)

            Parametros.Add("LicencaSenhaAtivacao", Licenca.Licenca_SenhaAtivacao)
            Parametros.Add("LicencaNomePC", Licenca.Licenca_NomePC)
            Parametros.Add("LicencaTokenSeg", Licenca.Licenca_TokenSeg)
            Parametros.Add("LicencaData", Licenca.Licenca_Data)
            ' The licence date is sent whole and also split into day, month and year strings
            ' without padding. Day 5 is sent as "5", not "05".
            Parametros.Add("Licencia_DataUMAX1", Licenca.Licenca_Data.Day.ToString)
            Parametros.Add("Licencia_DataUMAX2", Licenca.Licenca_Data.Month.ToString)
            Parametros.Add("Licencia_DataUMAX3", Licenca.Licenca_Data.Year.ToString)

            ' The timeout is sent as text in seconds, 720 by default.
            Parametros.Add("Timeout", SegundosTimeOut.ToString)

            ' Any open connection is closed before vConexao is replaced by a new one.
            Me.DBFechar()

            vConexao = New NORRARA.Dados.WebDbClient.WebDbConnection

            vConexao.ConnectionString = Parametros.ConnectionString
            vConexao.Open()

            ' These lines run only when Open did not throw, so a failed open leaves vInfo as it
            ' was.
            vInfo.Servidor = Servidor
            vInfo.BaseDados = TokenId
            vInfo.Usuario = Usuario
            vInfo.Senha = Senha
            vInfo.Tipo = TiposBaseDados.WebDb
            vInfo.CaseSensitive = False
            vInfo.CharSet = String.Empty
            vInfo.Driver = String.Empty
            vInfo.ConnectionString = String.Empty

            ' The result is the connection state after opening rather than a fixed True.
            Return Me.DBConectado

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function


    Public Overrides Function DBCriaBaseDados(ByVal NomeBaseDados As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        ' Creating a database always fails here, with an explanatory message.
        ErrosRetorno = "Base de dados web já é criada automaticamente quando se abre o token de licença, utiliza o sistema Lorrania Login"
        Return False
    End Function

    Public Overrides Function DBRetornaListaBaseDados() As String()
        Return New String() {}
    End Function

    ''' <summary>
    ''' No SQL rewriting is done: SQLPosProcessada comes back identical to SQL. On an exception the
    ''' method returns -1 and puts the exception message in ErrosRetorno.
    ''' </summary>
    Public Overrides Function TBExecutaSql(ByVal SQL As String, Optional ByRef ErrosRetorno As String = "", Optional ByRef SQLPosProcessada As String = "", Optional ByVal parametrosSql As Common.DbParameterCollection = Nothing, Optional ByVal ProcessarSQL As Boolean = True) As Integer
        Try
            Dim _Command As NORRARA.Dados.WebDbClient.WebDbCommand = vConexao.CreateCommand()
            ' Each command uses the connection's timeout value.
            _Command.CommandTimeout = vConexao.ConnectionTimeout
            ' The command joins the current transaction, if there is one, so statements run inside
            ' DB transactions commit or roll back with it.
            _Command.Transaction = TransacaoAtual
            _Command.CommandType = CommandType.Text
            SQLPosProcessada = SQL

            _Command.CommandText = SQLPosProcessada

            If Not (parametrosSql Is Nothing) Then
                For Each _Param As Common.DbParameter In parametrosSql
                    ' The caller's parameter objects are added to the command as they are.
                    _Command.Parameters.Add(_Param)
                Next
            End If

            Dim Retorno As Integer = _Command.ExecuteNonQuery

            ' The cache is cleared only after a successful execution, because the data may have
            ' changed.
            Me.LimparCache()

            Return Retorno
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Unlike most members here, index removal and SQL type naming throw instead of returning
    ''' False.
    ''' </summary>
    Friend Overrides Sub ApagarIndice(ByVal NomeTabela As String, ByVal NomeIndice As String)
        Throw New NotSupportedException("Base de dados web não permite alteração de tabelas")
    End Sub

    Friend Overrides Function NomeTipoSql(ByVal TipoDados As TiposDadosDB) As String
        Throw New NotSupportedException("Base de dados web não permite criação de tabelas")
    End Function

    Public Overrides Function DBCompactarRepararBancoDados(Optional ByRef ErrosRetorno As String = "") As Boolean
        ErrosRetorno = "Não permitido em base de dados WebDb"
        Return False
    End Function

    Public Overrides Function DBAlterarSenha(ByVal SenhaNova As String) As Boolean
        ' Returns False without any error message.
        Return False
    End Function

    Friend Sub DBVerificarBancoDados(Servidor As String, TokenId As String, Optional ByRef ErrosRetorno As String = "", Optional ByRef ListaErros() As String = Nothing)
        ErrosRetorno = "Não permitido em base de dados WebDb"
    End Sub

    ''' <summary>
    ''' The connection string is used as given, and no Licenca fields or password hashing are
    ''' applied.
    ''' </summary>
    Public Overrides Function DBAbrirConString(ByVal ConnectionString As String, Optional ByRef ErrosRetorno As String = "", Optional ByVal IniciarPadroesConexao As Boolean = True, Optional ByVal CharSet As String = "utf8", Optional ByVal CaseSensitive As Boolean = False) As Boolean
        Try

            Me.DBFechar()

            vConexao = New NORRARA.Dados.WebDbClient.WebDbConnection

            vConexao.ConnectionString = ConnectionString
            vConexao.Open()

            ' A fixed label stands in for the server, because nothing is parsed out of the
            ' connection string.
            vInfo.Servidor = "MySql webdb Outra string de conexão"
            vInfo.BaseDados = String.Empty
            vInfo.Usuario = String.Empty
            vInfo.Senha = String.Empty
            vInfo.Tipo = TiposBaseDados.WebDb
            vInfo.CaseSensitive = False
            vInfo.CharSet = String.Empty
            vInfo.Driver = String.Empty
            vInfo.ConnectionString = String.Empty

            Return Me.DBConectado

        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    Protected Overrides Function TBAtualizaCampo(ByVal CampoExisteNoBanco As Boolean, ByVal CampoEstaDiferenteNoBanco As Boolean, ByVal NomeTabela As String, ByVal Campo As String, ByVal TipoCampo As TiposDadosDB, ByVal Tamanho As Integer, ByRef ErrosRetorno As String, ByRef InfoCampoNoBanco As ITabelas.InfoCampo, ByRef listaIndicesApagados() As String) As Boolean
        ErrosRetorno = "Não permitido em base de dados WebDb"
        Return False
    End Function

    Public Overrides Function TBCriaIndice(ByVal NomeTabela As String, ByVal NomeIndice As String, ByVal CamposIndice As String, ByVal Primario As Boolean, Optional ByVal ApagarAntes As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean
        ErrosRetorno = "Não permitido em base de dados WebDb"
        Return False
    End Function

    Friend Overrides Function ListarIndices(ByVal NomeTabela As String, Optional ByRef ErrosRetorno As String = "") As ITabelas.InfoIndice()
        ErrosRetorno = "Não permitido em base de dados WebDb"
        ' Always returns an empty array together with the error message.
        Return {}
    End Function

    Friend Overrides Function ListaNomesIndices() As String()
        Return New String() {}
    End Function

End Class
End Namespace
