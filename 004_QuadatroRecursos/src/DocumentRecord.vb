''' <summary>
''' State of the running session (AppSession.CurrentState, also reached as AppSession.Session): the
''' company's stored values, the logged user's profile, the licence and the session's options.
''' The code reaches the same three objects under several names: the stored values also as Status
''' (section GPrinc of the licence) and Settings, the user's profile also as Emitter and Profile,
''' the licence also as FeatureFlags and Features.
''' </summary>
Public NotInheritable Class DocumentRecord

    ''' <summary>The company's record and stored values (set by the login).</summary>
    Public FieldValues As AddressProfile
    ''' <summary>The logged user's profile (set by the login).</summary>
    Public Logger As AccessProfile
    ''' <summary>The licence (set by AppSession.RunLoginLoop).</summary>
    Public Issuer As LicenseManager

    ''' <summary>Connections INI (set by AppSession.InitializeEnvironment).</summary>
    Public AccessKey As String = String.Empty
    Public ProtocolNumber As String = String.Empty
    Public IniFilePath As String = String.Empty

    Public Number As Integer
    Public Series As Integer
    Public RoundingDigits As Integer
    ''' <summary>SettingsForm's name for Number: it writes both fields from the two options it saves, in the order the login reads them into Number and RoundingDigits.</summary>
    Public Property MessageTrigger As Integer
        Get
            Return Number
        End Get
        Set(value As Integer)
            Number = value
        End Set
    End Property
    Public UnitRoundingDigits As Integer
    Public QuantityDigits As Integer
    Public jrk As Integer

    Public IsAuthorized As Boolean
    Public PrintDialogOpen As Boolean
    Public ForceOutput As Boolean
    Public JanelaMinimizada As Boolean
    Public IsPrinting As Boolean

    Public Property Status As AddressProfile
        Get
            Return FieldValues
        End Get
        Set(value As AddressProfile)
            FieldValues = value
        End Set
    End Property

    Public ReadOnly Property Settings As AddressProfile
        Get
            Return FieldValues
        End Get
    End Property

    Public Property Emitter As AccessProfile
        Get
            Return Logger
        End Get
        Set(value As AccessProfile)
            Logger = value
        End Set
    End Property

    Public ReadOnly Property Profile As AccessProfile
        Get
            Return Logger
        End Get
    End Property

    Public ReadOnly Property FeatureFlags As LicenseManager
        Get
            Return Issuer
        End Get
    End Property

    Public ReadOnly Property Features As LicenseManager
        Get
            Return Issuer
        End Get
    End Property

    Public ReadOnly Property IniFile As String
        Get
            Return IniFilePath
        End Get
    End Property

    Public ReadOnly Property PathIniPrincipal As String
        Get
            Return IniFilePath
        End Get
    End Property

End Class
