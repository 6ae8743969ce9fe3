Imports NORRARA.Dados

''' <summary>
''' AccessProfile names group 7's editors use (the profile is CurrentState.Logger), each handing on
''' to AccessProfile's own member: Write/WriteLog = LogEvent; CurrentRole = GetAccessLevel;
''' GetUserField = ReadValue; IsDenied/IsRestricted/TemRestricao(item) = the right is not granted;
''' CurrentUserId/GetUserCode/GetUserKey = GetModuleName (the login the profile was loaded for, as
''' vii/GetUserId in AccessProfile.Aliases.vb); IsPrivileged = the coordinator and master levels.
''' </summary>
Partial Public NotInheritable Class AccessProfile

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

End Class
