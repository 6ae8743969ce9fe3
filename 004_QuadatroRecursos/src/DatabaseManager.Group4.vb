''' <summary>
''' Names group 4's screens call on the mirror databases (AppSession.ActiveHandle) after they save:
''' each hands on to the copy that fits its shape (group 4; see notes/g4.md).
''' </summary>
Partial Public Class DatabaseManager

    ''' <summary>After an item entry is saved: refresh the records in every mirror database.</summary>
    Public Sub DadosAlterados()
        UpdateRecordsAll()
    End Sub

    ''' <summary>After an item entry of a record is saved: copy that record (identifier, key).</summary>
    Public Function DadosAlterados(ByVal identificador As Integer, ByVal chave As String, ByVal todos As Boolean) As Boolean
        Return SyncByKey(identificador, chave, todos)
    End Function

    Public Sub Reload()
        UpdateRecordsAll()
    End Sub

    ''' <summary>After a product is saved: copy its records (by code) to the mirror databases.</summary>
    Public Function RefreshRecord(ByVal code As String, ByVal all As Boolean) As Boolean
        Return SyncNamedRecords(code, all)
    End Function

End Class
