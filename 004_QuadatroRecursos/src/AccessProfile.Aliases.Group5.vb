Partial Public Class AccessProfile

    ''' <summary>The user's login, as GetUserName: ReportForm (group 5) fixes its user filter to it.</summary>
    Public Function GetCurrentName() As String
        Return GetModuleName()
    End Function

End Class
