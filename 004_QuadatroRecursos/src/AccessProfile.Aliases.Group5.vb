''' <summary>
''' The name under which group 5's ReportForm3 reads a value the user left on a screen (section =
''' the form's name, name = the control's name), as ReadSetting/ReadValue: GetSetting.
''' </summary>
Partial Public NotInheritable Class AccessProfile

    Public Function ReadSavedValue(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Return GetSetting(section, name, lowerCase)
    End Function

End Class
