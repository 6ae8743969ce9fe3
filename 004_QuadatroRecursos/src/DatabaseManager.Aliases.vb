Partial Public NotInheritable Class DatabaseManager

    ''' <summary>The names of the extra databases (shown by the main window and MainForm2).</summary>
    Public Function GetName() As String
        Return GetDatabaseNames()
    End Function

    Public Function GetDisplayName() As String
        Return GetDatabaseNames()
    End Function

End Class
