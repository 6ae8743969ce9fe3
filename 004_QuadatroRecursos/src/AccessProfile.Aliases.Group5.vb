Partial Public Class AccessProfile

    ''' <summary>The user's login, as GetUserName: ReportForm (group 5) fixes its user filter to it.</summary>
    Public Function GetCurrentName() As String
        Return GetModuleName()
    End Function

End Class

''' <summary>
''' The name under which group 5's ReportForm3 reads a value the user left on a screen (section =
''' the form's name, name = the control's name), as ReadSetting/ReadValue: GetSetting.
''' </summary>
Partial Public NotInheritable Class AccessProfile

    Public Function ReadSavedValue(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Return GetSetting(section, name, lowerCase)
    End Function

End Class

''' <summary>
''' The names group 5's ReportGridForm2 reads and writes the user's values by: WriteEntry(section,
''' name, value, updateCache, lowerCase) stores what ReadSetting(section, name, lowerCase) reads
''' back (SetSetting); ReadSetting(field) reads the field GetField reads (the same key,
''' #1276682548, is read with GetField by another piece of the screen).
''' </summary>
Partial Public NotInheritable Class AccessProfile

    Public Sub WriteEntry(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean)
        SetSetting(section, name, value, updateCache, lowerCase)
    End Sub

    Public Function ReadSetting(ByVal fieldName As String) As String
        Return GetField(fieldName)
    End Function

End Class
