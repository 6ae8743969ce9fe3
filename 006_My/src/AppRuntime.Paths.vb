Imports NORRARA.Licencas.Lorrania

''' <summary>
''' Members of the session state that the screens reach through AppRuntime.Config and
''' AppRuntime.Paths. Most are other names for what SessionState already holds: the settings
''' store (Branch), the licence (Connection) and the signed-in user.
''' </summary>
Partial Public Structure SessionState

    ''' <summary>The program's INI file (company entries, last company). Set it to use another file.</summary>
    Public Property IniFilePath As String
        Get
            If String.IsNullOrEmpty(AppRuntime.Paths.IniFilePath) Then
                AppRuntime.Paths.IniFilePath = System.IO.Path.Combine(NORRARA.Arquivos.RetornaPastaMeusDocumentos(), "Aplicativos", My.Application.Info.AssemblyName & ".ini")
            End If
            Return AppRuntime.Paths.IniFilePath
        End Get
        Set(value As String)
            AppRuntime.Paths.IniFilePath = value
        End Set
    End Property

    ''' <summary>The settings store kept in the database (the same object as Branch).</summary>
    Public ReadOnly Property IniFile As LicenseStore
        Get
            Return Branch
        End Get
    End Property

    ''' <summary>The reseller licence (the same object as Connection).</summary>
    Public Property goInfo As ResellerLicense
        Get
            Return Connection
        End Get
        Set(value As ResellerLicense)
            Connection = value
        End Set
    End Property

    Public ReadOnly Property Reseller As ResellerLicense
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property Seller As ResellerLicense
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property Sistema As ResellerLicense
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property aad As ResellerLicense
        Get
            Return Connection
        End Get
    End Property

    Public ReadOnly Property BaseMDF As ResellerLicense
        Get
            Return Connection
        End Get
    End Property

    ''' <summary>The signed-in user.</summary>
    Public ReadOnly Property Session As SessionUser
        Get
            Return AppRuntime.Paths.Session
        End Get
    End Property

    Public ReadOnly Property CurrentUser As SessionUser
        Get
            Return AppRuntime.Paths.Session
        End Get
    End Property

    Public ReadOnly Property Usuario As SessionUser
        Get
            Return AppRuntime.Paths.Session
        End Get
    End Property

    Public ReadOnly Property goUsuario As SessionUser
        Get
            Return AppRuntime.Paths.Session
        End Get
    End Property

    Public ReadOnly Property Selection As SelectionState
        Get
            Return AppRuntime.Paths.Selection
        End Get
    End Property

    ''' <summary>Date and LIKE wildcard characters of the open database.</summary>
    Public DateChar As Char
    Public LikeChar As Char
    Public LikeChar1 As Char
    Public HideMainWindow As Boolean
    Public IsBusy As Boolean
    Public ImpressaoEstaSendoExecutada As Boolean
    Public ActiveSystem As Integer
    Public ActiveStage As Integer

End Structure

''' <summary>
''' Runtime values reached as AppRuntime.Paths. Settings store, licence and user are the ones in
''' AppRuntime.Config.
''' </summary>
Public NotInheritable Class RuntimePaths

    Public IniFilePath As String = String.Empty
    Public ReadOnly Session As New SessionUser
    Public ReadOnly Selection As New SelectionState
    Public ReadOnly MailSettings As New MailSettingsAccess
    ''' <summary>True while the main window is hidden in the notification area.</summary>
    Public InTray As Boolean
    Public OperationCancelled As Boolean
    Public QuantityDecimals As Integer = 2
    Public UnitDecimals As Integer = 2

    Public ReadOnly Property IniFile As LicenseStore
        Get
            Return AppRuntime.Config.Branch
        End Get
    End Property

    Public ReadOnly Property Licenca As ResellerLicense
        Get
            Return AppRuntime.Config.Connection
        End Get
    End Property

    Public ReadOnly Property UserInfo As SessionUser
        Get
            Return Session
        End Get
    End Property

    Public ReadOnly Property Usuario As SessionUser
        Get
            Return Session
        End Get
    End Property

    Public ReadOnly Property AppAccess As SessionUser
        Get
            Return Session
        End Get
    End Property

    Public ReadOnly Property CurrentUser As SessionUser
        Get
            Return Session
        End Get
    End Property
End Class

''' <summary>
''' The user signed in at LoginForm: login typed, password and user type, under the names the
''' screens use.
''' </summary>
Public NotInheritable Class SessionUser

    Public UserType As TiposUsuarios
    Public UserName As String = String.Empty
    Public Password As String = String.Empty

    Public ReadOnly Property UserLogin As String
        Get
            Return UserName
        End Get
    End Property

    Public Property UsuarioTipo As TiposUsuarios
        Get
            Return UserType
        End Get
        Set(value As TiposUsuarios)
            UserType = value
        End Set
    End Property

    Public ReadOnly Property TipoAdmin As TiposUsuarios
        Get
            Return UserType
        End Get
    End Property

    ''' <summary>The user's number: the login is the number of the row in table usuario.</summary>
    Public ReadOnly Property UsuarioId As Integer
        Get
            Return CInt(Val(UserName))
        End Get
    End Property

    Public ReadOnly Property Code As String
        Get
            Return CStr(UsuarioId)
        End Get
    End Property

    ''' <summary>The database user of the open connection.</summary>
    Public ReadOnly Property UsuarioBD As String
        Get
            If AppRuntime.GetDatabase() Is Nothing Then Return String.Empty
            Return AppRuntime.GetDatabase().Info.Usuario
        End Get
    End Property

    ''' <summary>The representative number of the licence, which keys the quotes and stores.</summary>
    Public Function GetCompanyId() As Integer
        If AppRuntime.Config.Connection Is Nothing Then Return 0
        Return AppRuntime.Config.Connection.GetRepresentativeCount()
    End Function

    Public ReadOnly Property ProLojaCadastrada As Integer
        Get
            Return GetCompanyId()
        End Get
    End Property

    ''' <summary>The mail account of the session.</summary>
    Public Function GetUserDataRow() As NORRARA.Rede.Mail.AcessoEmails
        Return AppRuntime.Paths.MailSettings.Current()
    End Function
End Class

''' <summary>The record chosen last in a search; RecordPrintForm opens on it.</summary>
Public NotInheritable Class SelectionState
    Public Code As Integer

    Public Function CurrentCode() As Integer
        Return Code
    End Function
End Class

''' <summary>The mail account kept by the licence (filled by AppRuntime.ConfigureMail).</summary>
Public NotInheritable Class MailSettingsAccess
    Public Function Current() As NORRARA.Rede.Mail.AcessoEmails
        If AppRuntime.Config.Connection Is Nothing Then Return New NORRARA.Rede.Mail.AcessoEmails
        Return AppRuntime.Config.Connection.GetEmailAccess()
    End Function
End Class
