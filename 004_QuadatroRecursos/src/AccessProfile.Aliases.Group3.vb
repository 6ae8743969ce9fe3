Partial Public NotInheritable Class AccessProfile

    ' Names the finance files (group 3) use on the session's profile (AppSession.Session.Logger),
    ' each handing on to the member that does the work. Write is LogEvent's shape. IsManager (the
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

End Class
