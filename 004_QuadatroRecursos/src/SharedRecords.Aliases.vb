' RecordData (SharedRecords.vb) as RecordForm14 reads and writes it: its obfuscated field
' names follow the declared field order exactly (exl = Login ... eyn = Counters), as UserManager loads
' and saves the same user; eyo/vgg look an item's rights and a group up by code.
Partial Public Structure RecordData

    Public Property exl As String
        Get
            Return Login
        End Get
        Set(value As String)
            Login = value
        End Set
    End Property

    Public Property exm As String
        Get
            Return FullName
        End Get
        Set(value As String)
            FullName = value
        End Set
    End Property

    Public Property exn As String
        Get
            Return Department
        End Get
        Set(value As String)
            Department = value
        End Set
    End Property

    Public Property exo As String
        Get
            Return PasswordHash
        End Get
        Set(value As String)
            PasswordHash = value
        End Set
    End Property

    Public Property exp As Integer
        Get
            Return CompanyId
        End Get
        Set(value As Integer)
            CompanyId = value
        End Set
    End Property

    Public Property exq As Integer
        Get
            Return AccessLevel
        End Get
        Set(value As Integer)
            AccessLevel = value
        End Set
    End Property

    Public Property exr As UserRole
        Get
            Return Role
        End Get
        Set(value As UserRole)
            Role = value
        End Set
    End Property

    Public Property exs As Boolean
        Get
            Return Permission01
        End Get
        Set(value As Boolean)
            Permission01 = value
        End Set
    End Property

    Public Property ext As Boolean
        Get
            Return Permission02
        End Get
        Set(value As Boolean)
            Permission02 = value
        End Set
    End Property

    Public Property exu As Boolean
        Get
            Return Permission03
        End Get
        Set(value As Boolean)
            Permission03 = value
        End Set
    End Property

    Public Property exv As Boolean
        Get
            Return Permission04
        End Get
        Set(value As Boolean)
            Permission04 = value
        End Set
    End Property

    Public Property exw As Boolean
        Get
            Return Permission05
        End Get
        Set(value As Boolean)
            Permission05 = value
        End Set
    End Property

    Public Property exx As Boolean
        Get
            Return Permission06
        End Get
        Set(value As Boolean)
            Permission06 = value
        End Set
    End Property

    Public Property exy As Boolean
        Get
            Return Permission07
        End Get
        Set(value As Boolean)
            Permission07 = value
        End Set
    End Property

    Public Property exz As Boolean
        Get
            Return Permission08
        End Get
        Set(value As Boolean)
            Permission08 = value
        End Set
    End Property

    Public Property eya As Boolean
        Get
            Return Permission09
        End Get
        Set(value As Boolean)
            Permission09 = value
        End Set
    End Property

    Public Property eyb As Boolean
        Get
            Return Permission10
        End Get
        Set(value As Boolean)
            Permission10 = value
        End Set
    End Property

    Public Property eyc As Boolean
        Get
            Return Permission11
        End Get
        Set(value As Boolean)
            Permission11 = value
        End Set
    End Property

    Public Property eyd As Boolean
        Get
            Return Permission12
        End Get
        Set(value As Boolean)
            Permission12 = value
        End Set
    End Property

    Public Property eye As Boolean
        Get
            Return Permission13
        End Get
        Set(value As Boolean)
            Permission13 = value
        End Set
    End Property

    Public Property eyf As String
        Get
            Return Notes
        End Get
        Set(value As String)
            Notes = value
        End Set
    End Property

    Public Property eyg As String
        Get
            Return SmtpServer
        End Get
        Set(value As String)
            SmtpServer = value
        End Set
    End Property

    Public Property eyh As String
        Get
            Return EmailAddress
        End Get
        Set(value As String)
            EmailAddress = value
        End Set
    End Property

    Public Property eyi As String
        Get
            Return EmailSender
        End Get
        Set(value As String)
            EmailSender = value
        End Set
    End Property

    Public Property eyj As String
        Get
            Return EmailPassword
        End Get
        Set(value As String)
            EmailPassword = value
        End Set
    End Property

    Public Property eyk As Integer
        Get
            Return SmtpPort
        End Get
        Set(value As Integer)
            SmtpPort = value
        End Set
    End Property

    Public Property eyl As Boolean
        Get
            Return UsesEmail
        End Get
        Set(value As Boolean)
            UsesEmail = value
        End Set
    End Property

    Public Property eym As ItemFlags()
        Get
            Return Items
        End Get
        Set(value As ItemFlags())
            Items = value
        End Set
    End Property

    Public Property eyn As Counter()
        Get
            Return Counters
        End Get
        Set(value As Counter())
            Counters = value
        End Set
    End Property

    ''' <summary>The user's rights on the item with this code (an empty entry when none is stored).</summary>
    Public Function eyo(ByVal code As Integer) As ItemFlags
        If Items IsNot Nothing Then
            For Each item As ItemFlags In Items
                If item.Count = code Then Return item
            Next
        End If
        Return New ItemFlags With {.Count = code}
    End Function

    ''' <summary>Whether the user belongs to the group with this code.</summary>
    Public Function vgg(ByVal code As Integer) As Boolean
        If Counters IsNot Nothing Then
            For Each group As Counter In Counters
                If group.Value = code Then Return True
            Next
        End If
        Return False
    End Function

End Structure
