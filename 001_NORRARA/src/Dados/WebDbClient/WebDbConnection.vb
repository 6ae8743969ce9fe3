Namespace Dados.WebDbClient
''' <summary>
''' Representa uma conexão com o servidor WebDb via HTTP. Cada conexão é independente das outras.
''' </summary>
''' <remarks>
''' Webdb pode receber tres tipos de consultas:<br/>
''' 1. Comandos Sql de leitura<br/>
''' 2. Comandos Sql de ação<br/>
''' 3. Uma solicitação de licença para validação automática de um aplicativo.<br/>
''' O servidor deve disponibilizar a interface dbwebexec para receber as chamadas provenientes do aplicativo.
''' </remarks>
<Security.SecuritySafeCritical()> _
Public NotInheritable Class WebDbConnection
Inherits System.Data.Common.DbConnection

#Region "Códigos de Retorno Wd"

    ''' <summary>
    ''' Códigos de resultado retornados pelo servidor WebDb.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum WebDbReturnCodes As Byte
        Unknown = 0         'Resultado desconhecido
        ''' <summary>
        ''' ID de serial não existe
        ''' </summary>
        ''' <remarks></remarks>
        IdError = 1
        ''' <summary>
        ''' Erro genérico do webdb
        ''' </summary>
        ''' <remarks></remarks>
        GenericError = 2
        InvalidLicense = 3
        CanceledLicense = 4
        InvalidMode = 5
        NoRemoteDatabase = 6
        ''' <summary>
        ''' Acesso impossibilitado por questão de segurança
        ''' </summary>
        ''' <remarks></remarks>
        AccessLocked = 7
        AccessDenied = 8
        SqlInvalidMode = 9
        SqlError = 10
        ''' <summary>
        ''' Serial expirado
        ''' </summary>
        ''' <remarks></remarks>
        LicenceExpired = 11
        IsOk = 254
        ReturningData = 255
    End Enum

#End Region


    Friend pState As System.Data.ConnectionState = Data.ConnectionState.Closed
    Private pConnectionString As String

    Public Sub New()
        Me.ConnectionString = String.Empty
    End Sub

#Region "Propriedades Não Fustradas"
    ''' <summary>
    ''' Recupera ou define a string de conexão usada para abrir a conexão do WebDbConnection.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property ConnectionString() As String
        Get
            Return pConnectionString
        End Get
        Set(ByVal value As String)
            pConnectionString = value
        End Set
    End Property

    Public Overrides ReadOnly Property Database() As String
        Get
            Dim CBuilder As New WebDbConnectionStringBuilder With {.ConnectionString = Me.ConnectionString}
            Return CBuilder.Item("database")
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource() As String
        Get
            Dim CBuilder As New WebDbConnectionStringBuilder With {.ConnectionString = Me.ConnectionString}
            Return CBuilder.Item("server")
        End Get
    End Property

    ''' <summary>
    ''' Obtém uma string representando a versão do cliente WebDb e o tempo de espera da conexão.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' <p>Exemplo</p>
    ''' <code>
    '''    Dim SqlCon As New WebDbConnection
    '''    SqlCon.ConnectionString = "Server=Server;DataBase=DataBase;User Id=UserName;Password=UserPassword;"
    '''    TextBox1.Text = CStr(SqlCon.ServerVersion)
    ''' </code>
    ''' </remarks>
    Public Overrides ReadOnly Property ServerVersion() As String
        Get
            Dim CBuilder As New WebDbConnectionStringBuilder With {.ConnectionString = Me.ConnectionString}
            Return "Lanretor WebDbClient Ver.: " & CStr(CBuilder.Item("versionapp")) & vbCrLf & "Connection Time Out:" & CStr(CBuilder.Item("connectiontimeout"))
        End Get
    End Property
#End Region

    Public Overrides ReadOnly Property State() As System.Data.ConnectionState
        Get
            Return pState
        End Get
    End Property

    ''' <summary>
    ''' Altera o Banco de Dados ao qual a conexão está apontada
    ''' Não aplicável no WebDbConnection.
    ''' </summary>
    ''' <param name="databaseName"></param>
    ''' <remarks></remarks>
    Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
        Throw New NotSupportedException()
    End Sub

    ''' <summary>
    ''' Fecha a conexão com o servidor.<br/>
    ''' </summary>
    ''' <remarks>
    ''' Utilize a propriedade <see cref="WebDbConnection.State">State</see> para verificar o estado da conexão.
    ''' <p>Exemplo</p>
    ''' <code>
    '''     Dim SqlCon As New WebDbConnection
    '''     SqlCon.ConnectionString = "Server=Server;DataBase=DataBase;User Id=UserName;Password=UserPassword;"
    '''     SqlCon.Close()
    '''     If SqlCon.State = ConnectionState.Closed Then
    '''         Console.WriteLine("Closed")
    '''     End If
    ''' </code>
    ''' </remarks>
    Public Overrides Sub Close()
        pState = Data.ConnectionState.Closed
    End Sub

    ''' <summary>
    ''' Abre uma conexão do banco de dados com os valores de propriedade especificados pelo <see cref="WebDbConnection.ConnectionString">ConnectionString</see>.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Open()
        pState = System.Data.ConnectionState.Open
    End Sub

    ''' <summary>
    ''' Inicia uma transação do banco de dados.
    ''' </summary>
    ''' <param name="isolationLevel">Especifica o nível de isolamento da transação. Verifique <see cref="System.Data.IsolationLevel">IsolationLevel</see> para os tipos de Isolamento aceitos</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As System.Data.IsolationLevel) As System.Data.Common.DbTransaction
        Return New WebDbTransaction(Me, isolationLevel)
    End Function

    Public Overrides ReadOnly Property ConnectionTimeout() As Integer
        Get
            Dim TimeOutValue As Integer = Val(New WebDbConnectionStringBuilder With {.ConnectionString = Me.ConnectionString}.Item("connectiontimeout"))
            If TimeOutValue <= 0 Then
                TimeOutValue = 720
            End If
            Return TimeOutValue
        End Get
    End Property

    ''' <summary>
    ''' Cria um objeto <see cref="WebDbCommand">WebDbCommand</see> associado a esta conexão de banco de dados.
    ''' </summary>
    ''' <returns>Um objeto WebDbCommand associado a esta conexão.</returns>
    ''' <remarks></remarks>
    Protected Overrides Function CreateDbCommand() As System.Data.Common.DbCommand
        Return New WebDbCommand With {.Connection = Me, .CommandTimeout = Me.ConnectionTimeout}
    End Function


End Class
End Namespace
