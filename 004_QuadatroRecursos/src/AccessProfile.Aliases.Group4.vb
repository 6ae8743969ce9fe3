''' <summary>
''' More names under which group 4's screens (stock, products, item selection) reach the logged
''' user's profile; each hands on to the member that does the work (as AccessProfile.Aliases.vb).
''' The item tests (IsFlagSet, IsRestricted, HasPermission ...) take an item number as ghc(item)
''' does and hand on to IsGranted, as ghc(item) does.
''' </summary>
Partial Public NotInheritable Class AccessProfile

    Public Sub WriteLog(ByVal action As String, ByVal description As String, Optional ByVal logType As NORRARA.Dados.TiposLog = NORRARA.Dados.TiposLog.Outros, Optional ByVal detail As String = "")
        LogEvent(action, description, logType, detail)
    End Sub

    Public Sub WriteEntry(ByVal action As String, ByVal description As String, Optional ByVal logType As NORRARA.Dados.TiposLog = NORRARA.Dados.TiposLog.Outros, Optional ByVal detail As String = "")
        LogEvent(action, description, logType, detail)
    End Sub

    Public Function WriteSetting(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean) As Boolean
        Return SetSetting(section, name, value, updateCache, lowerCase)
    End Function

    Public Function SaveSetting(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean) As Boolean
        Return SetSetting(section, name, value, updateCache, lowerCase)
    End Function

    Public Function IsFlagSet(ByVal itemId As Integer) As Boolean
        Return IsGranted(itemId)
    End Function

    Public Function IsRestricted(ByVal itemId As Integer) As Boolean
        Return IsGranted(itemId)
    End Function

    Public Function IsLevelEnabled(ByVal itemId As Integer) As Boolean
        Return IsGranted(itemId)
    End Function

    Public Function IsBlocked(ByVal itemId As Integer) As Boolean
        Return IsGranted(itemId)
    End Function

    Public Function HasPermission(ByVal itemId As Integer) As Boolean
        Return IsGranted(itemId)
    End Function

    Public Function HasForcedAccess(ByVal itemId As Integer) As Boolean
        Return IsGranted(itemId)
    End Function

    Public Function HasAccess(ByVal itemId As Integer) As Boolean
        Return IsGranted(itemId)
    End Function

    ''' <summary>Whether the user's level is a privileged one (vik/IsAdministrator).</summary>
    Public Function vik() As Boolean
        Return IsFullAccess()
    End Function

    Public Function CurrentUserId() As String
        Return GetUserId()
    End Function

    Public Function CurrentRole() As UserRole
        Return GetAccessLevel()
    End Function

    ''' <summary>A user setting read as ReadValue(section, name, lowerCase).</summary>
    Public Function ReadValue(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Return GetSetting(section, name, lowerCase)
    End Function

    Public Function GetDefaultValue(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

End Class
