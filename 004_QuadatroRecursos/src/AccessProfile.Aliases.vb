''' <summary>
''' Other names under which the screens reach the logged user's profile (AppSession.Session.Logger,
''' Emitter, Profile); each hands on to the member of this class that does the work.
''' </summary>
Partial Public NotInheritable Class AccessProfile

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

    Public Function GetRole() As UserRole
        Return GetAccessLevel()
    End Function

    Public Function GetUserRole() As UserRole
        Return GetAccessLevel()
    End Function

    ''' <summary>The user's login (the name the profile was loaded for).</summary>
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

    ' Names the finance files use. Write is LogEvent's shape. IsManager (the
    ' wider check, around the menu) = IsFullAccess (staff or master); IsAdministrator (the narrower
    ' one inside it) = IsReadOnly (staff only, UserManager.IsStaffLevel). IsAuthorized and
    ' IsBypassed (a privileged user skips the price check) = IsFullAccess.

    Public Sub Write(ByVal action As String, ByVal description As String, ByVal logType As NORRARA.Dados.TiposLog, ByVal detail As String)
        Me.LogEvent(action, description, logType, detail)
    End Sub

    Public Function IsManager() As Boolean
        Return Me.IsFullAccess()
    End Function

    Public Function IsAdministrator() As Boolean
        Return Me.IsReadOnly()
    End Function

    Public Function IsAuthorized() As Boolean
        Return Me.IsFullAccess()
    End Function

    Public Function IsBypassed() As Boolean
        Return Me.IsFullAccess()
    End Function

    ' Names of the stock, product and item selection screens. The item tests (IsFlagSet, IsRestricted,
    ' HasPermission ...) take an item number and hand on to IsGranted.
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

    ''' <summary>The user's login, as GetUserName: ReportForm fixes its user filter to it.</summary>
    Public Function GetCurrentName() As String
        Return GetModuleName()
    End Function

    ' ReportForm3 reads a value the user left on a screen (section = the form's name, name = the
    ' control's name), as ReadSetting/ReadValue: GetSetting.
    Public Function ReadSavedValue(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Return GetSetting(section, name, lowerCase)
    End Function

    ' ReportGridForm2 reads and writes the user's values by these: WriteEntry(section, name, value,
    ' updateCache, lowerCase) stores what ReadSetting(section, name, lowerCase) reads back (SetSetting);
    ' ReadSetting(field) reads the field GetField reads (the same key, #1276682548, is read with GetField
    ' by another piece of the screen).
    Public Sub WriteEntry(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean)
        SetSetting(section, name, value, updateCache, lowerCase)
    End Sub

    Public Function ReadSetting(ByVal fieldName As String) As String
        Return GetField(fieldName)
    End Function

    ' Names of the report, query and print screens.
    ''' <summary>A field of the user's profile row (CalendarReportForm reads the user's unit).</summary>
    Public Function GetValueString(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

    Public Function GetUserType() As UserRole
        Return GetAccessLevel()
    End Function

    ''' <summary>The login the profile was loaded for (as GetUserName).</summary>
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

    ' Names the record editors use (the profile is CurrentState.Logger): Write/WriteLog = LogEvent;
    ' CurrentRole = GetAccessLevel; GetUserField = ReadValue; IsDenied/IsRestricted/TemRestricao(item) =
    ' the right is not granted; CurrentUserId/GetUserCode/GetUserKey = GetModuleName (the login the
    ' profile was loaded for, as GetUserId); IsPrivileged = the coordinator and master levels.
    Public Function GetUserField(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

    Public Function IsDenied(ByVal itemId As Integer) As Boolean
        Return Not IsGranted(itemId)
    End Function

    Public Function TemRestricao(ByVal itemId As Integer) As Boolean
        Return Not IsGranted(itemId)
    End Function

    Public Function GetUserCode() As String
        Return GetModuleName()
    End Function

    ' RecordEditForm3 compares it with the record's field 1276682506, as RecordEditForm4 does with CurrentUserId.
    Public Function GetUnitCode() As String
        Return CurrentUserId()
    End Function

    Public Function GetUserKey() As String
        Return GetModuleName()
    End Function

    Public Function IsPrivileged() As Boolean
        Return GetAccessLevel() = UserRole.Coordenador OrElse GetAccessLevel() = UserRole.Mestre
    End Function

    ' Guess (no caller decides it): the profile is active = the user has full access (as IsEnabled).
    Public Function IsActive() As Boolean
        Return IsFullAccess()
    End Function

    ' Names the record, lookup and consulta screens call.
    ''' <summary>The login the profile was loaded for (as GetUserName).</summary>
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

    ''' <summary>Guess (no caller decides it): the user has full access.</summary>
    Public Function IsEnabled() As Boolean
        Return IsFullAccess()
    End Function

    ''' <summary>A stored value of the profile row by field name (one argument, as ReadValue).</summary>
    Public Function GetSetting(ByVal fieldName As String) As String
        Return ReadValue(fieldName)
    End Function

    ' Names RecordForm8 (F_doc.ItensDocumento) calls: the user's number (GetRowCount), as SelectionForm compares
    ' it with field #1276682506 under HasFullAccess and SearchForm4 adds it to its filter.
    Public Function CurrentStockId() As Integer
        Return GetRowCount()
    End Function

    Public Function GetCurrentId() As Integer
        Return GetRowCount()
    End Function

End Class
