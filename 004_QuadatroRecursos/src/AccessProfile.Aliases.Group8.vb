' Names the record, lookup and consulta screens (group 8) call on the user's profile
' (AppSession.Session.Logger), each handing on to the member that does the work.
Partial Public NotInheritable Class AccessProfile

    ''' <summary>The login the profile was loaded for (as GetUserName/vii).</summary>
    Public ReadOnly Property CurrentUser As String
        Get
            Return GetModuleName()
        End Get
    End Property

    ''' <summary>A stored value of the profile row by field name (as GetValue/ReadValue).</summary>
    Public Function GetLastValue(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

    ''' <summary>Setting (section, name, lower): GetSetting's shape.</summary>
    Public Function GetValue(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Return GetSetting(section, name, lowerCase)
    End Function

    ''' <summary>Setting (section, name, value, updateCache, lower): SetSetting's shape.</summary>
    Public Function SetValue(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean) As Boolean
        Return SetSetting(section, name, value, updateCache, lowerCase)
    End Function

    ''' <summary>With no argument (RecordForm14, after saving the user's rights): reload the profile.</summary>
    Public Sub ghc()
        Reload()
    End Sub

    ''' <summary>Guess (no caller decides it): the user has full access.</summary>
    Public Function IsEnabled() As Boolean
        Return IsFullAccess()
    End Function

    ''' <summary>A stored value of the profile row by field name (one argument: ghc(field)'s shape).</summary>
    Public Function GetSetting(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

End Class
