''' <summary>
''' More names under which the report, query and print screens (group 6) reach the logged user's
''' profile; each hands on to the member of this class that does the work (as in
''' AccessProfile.Aliases.vb).
''' </summary>
Partial Public NotInheritable Class AccessProfile

    ''' <summary>A field of the user's profile row (CalendarReportForm reads the user's unit).</summary>
    Public Function GetValueString(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

    Public Function GetUserType() As UserRole
        Return GetAccessLevel()
    End Function

    ''' <summary>The login the profile was loaded for (as vii/GetUserName).</summary>
    Public Function UserName() As String
        Return GetModuleName()
    End Function

    ''' <summary>
    ''' The city a restricted user is held to (QueryForm20): the profile keeps no such value, so this
    ''' hands on to GetAccessLevelName, as GetInstitution does.
    ''' </summary>
    Public Function GetDefaultCity() As String
        Return GetAccessLevelName()
    End Function

    ''' <summary>Stores a user setting (section, name, value): SetSetting's shape.</summary>
    Public Function Write(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean) As Boolean
        Return SetSetting(section, name, value, updateCache, lowerCase)
    End Function

End Class
