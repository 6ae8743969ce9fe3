''' <summary>
''' Other names under which the screens reach the logged user's profile (AppSession.Session.Logger,
''' Emitter, Profile); each hands on to the member of this class that does the work.
''' </summary>
Partial Public NotInheritable Class AccessProfile

    ''' <summary>A user setting (section, name).</summary>
    Public Function ghc(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Return GetSetting(section, name, lowerCase)
    End Function

    ''' <summary>Stores a user setting (section, name, value).</summary>
    Public Function ghc(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean) As Boolean
        Return SetSetting(section, name, value, updateCache, lowerCase)
    End Function

    ''' <summary>A field of the user's profile row.</summary>
    Public Function ghc(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

    ''' <summary>Whether the user was granted the item.</summary>
    Public Function ghc(ByVal itemId As Integer) As Boolean
        Return IsGranted(itemId)
    End Function

    ''' <summary>Writes an entry to the event log (action, description, kind, detail).</summary>
    Public Sub ghc(ByVal action As String, ByVal description As String, ByVal logType As NORRARA.Dados.TiposLog, ByVal detail As String)
        LogEvent(action, description, logType, detail)
    End Sub

    Public Function SubConfig(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Return GetSetting(section, name, lowerCase)
    End Function

    Public Function SubConfig(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean) As Boolean
        Return SetSetting(section, name, value, updateCache, lowerCase)
    End Function

    Public Function Setting(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Return GetSetting(section, name, lowerCase)
    End Function

    Public Function Setting(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean) As Boolean
        Return SetSetting(section, name, value, updateCache, lowerCase)
    End Function

    Public Function ReadSetting(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Return GetSetting(section, name, lowerCase)
    End Function

    Public Function ReadControlField(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

    Public Function GetField(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

    ''' <summary>Same as GetValue of the user's own values: a field of the profile row.</summary>
    Public Function GetValue(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

    Public Function GetIndex(ByVal fieldName As String) As Integer
        Return ReadInt(fieldName)
    End Function

    Public Function vij() As UserRole
        Return GetAccessLevel()
    End Function

    Public Function GetRole() As UserRole
        Return GetAccessLevel()
    End Function

    Public Function GetUserRole() As UserRole
        Return GetAccessLevel()
    End Function

    ''' <summary>The user's login (the name the profile was loaded for).</summary>
    Public Function vii() As String
        Return GetModuleName()
    End Function

    Public Function GetUserName() As String
        Return GetModuleName()
    End Function

    Public Function GetUserId() As String
        Return GetModuleName()
    End Function

    Public Function GetProfileName() As String
        Return GetAccessLevelName()
    End Function

    ''' <summary>No separate institution is kept: the profile's name stands for it.</summary>
    Public Function GetInstitution() As String
        Return GetAccessLevelName()
    End Function

    ''' <summary>True when the profile row names no profile, so the session is shown by its role.</summary>
    Public Function IsRoleBased() As Boolean
        Return ReadValue(StringResources.GetCachedString(1276649654)).Length = 0
    End Function

    Public Function viq() As Boolean
        Return IsReadOnly()
    End Function

    Public Function vil() As Integer
        Return GetRowCount()
    End Function

    Public Sub LogAction(ByVal action As String, ByVal description As String, ByVal logType As NORRARA.Dados.TiposLog, ByVal detail As String)
        LogEvent(action, description, logType, detail)
    End Sub

    Public Sub SaveShortcut(ByVal scope As String, ByVal key As String, ByVal value As String, ByVal label As String, ByVal detail As String)
        SaveEntry(scope, key, value, label, detail)
    End Sub

    Public Sub RemoveFavorite(ByVal key As String)
        RemoveEntry(key)
    End Sub

    Public Sub ClearErrors()
        ClearEntries()
    End Sub

End Class
