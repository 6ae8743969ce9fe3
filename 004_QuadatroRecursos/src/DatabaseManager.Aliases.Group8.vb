' Names the record screens (group 8) call on the mirror-database manager (AppSession.ActiveHandle)
' after a record is saved or deleted: copy that record (code, all = False) or everything to the
' mirror databases. They hand on to SyncAllTables (guess: the screens do not say which table group).
Partial Public NotInheritable Class DatabaseManager

    Public Function LocateRecord(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Return SyncAllTables(identificador, todos)
    End Function

    Public Function SelectItem(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Return SyncAllTables(identificador, todos)
    End Function

    Public Function amr(ByVal identificador As Integer, ByVal todos As Boolean) As Boolean
        Return SyncAllTables(identificador, todos)
    End Function

    Public Function RefreshList() As Boolean
        Return SyncAllTables(0, True)
    End Function

    Public Function ReloadList() As Boolean
        Return SyncAllTables(0, True)
    End Function

    Public Function vcy() As Boolean
        Return SyncAllTables(0, True)
    End Function

End Class
