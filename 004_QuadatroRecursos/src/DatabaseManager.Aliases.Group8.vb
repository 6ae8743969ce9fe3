' Names the record screens (group 8) call on the mirror-database manager (AppSession.ActiveHandle)
' after a record is saved or deleted. As for group 7's names (DatabaseManager.Group7.vb): which of the
' Sync* table groups each stands for is not known, so they fail; ActiveHandle is Nothing unless mirror
' databases are set up, and the screens check that first. (RefreshList, vcy, amr: group 7's.)
Partial Public NotInheritable Class DatabaseManager

    Public Sub LocateRecord(ByVal codigo As Integer, ByVal todos As Boolean)
        Throw Desconhecido("LocateRecord")
    End Sub

    Public Sub SelectItem(ByVal codigo As Integer, ByVal todos As Boolean)
        Throw Desconhecido("SelectItem")
    End Sub

    Public Sub ReloadList()
        Throw Desconhecido("ReloadList")
    End Sub

End Class
