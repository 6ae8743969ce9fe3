Partial Public NotInheritable Class DatabaseManager

    ''' <summary>The names of the extra databases (shown by the main window and MainForm2).</summary>
    Public Function GetName() As String
        Return GetDatabaseNames()
    End Function

    Public Function GetDisplayName() As String
        Return GetDatabaseNames()
    End Function

    ''' <summary>Whether the extra databases are in use (BalanceAdjustmentForm's caption); = IsEnabled.</summary>
    Public Function IsActive() As Boolean
        Return Me.IsEnabled()
    End Function

    ' Names the stock and product screens call on the mirror databases (AppSession.ActiveHandle) after
    ' they save: each hands on to the copy that fits its shape.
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

    ' What the record editors ask of AppSession.ActiveHandle (the extra databases) after saving or
    ' deleting a record: copy that record (code, all) or refresh. Which of the Sync* table groups each
    ' name stands for is not known (the editors name them under other or obfuscated names), so they
    ' fail; ActiveHandle is Nothing unless extra databases are set up, and the editors check that first.
    Private Shared Function Desconhecido(ByVal nome As String) As NotSupportedException
        Return New NotSupportedException("DatabaseManager." & nome & ": which tables it copies to the extra databases is not known")
    End Function

    Public Sub UpdateRecord(ByVal codigo As Integer, ByVal todos As Boolean)
        Throw Desconhecido("UpdateRecord")
    End Sub

    Public Sub SelectRecord(ByVal codigo As Integer, ByVal todos As Boolean)
        Throw Desconhecido("SelectRecord")
    End Sub

    Public Sub SetOptionCod(ByVal codigo As Integer, ByVal todos As Boolean)
        Throw Desconhecido("SetOptionCod")
    End Sub

    Public Sub amr(ByVal codigo As String, ByVal todos As Boolean)
        Throw Desconhecido("amr")
    End Sub

    Public Sub amw(ByVal codigo As Integer, ByVal todos As Boolean)
        Throw Desconhecido("amw")
    End Sub

    Public Sub amy(ByVal codigo As Integer, ByVal todos As Boolean)
        Throw Desconhecido("amy")
    End Sub

    Public Sub AtualizarCodigo(Optional ByVal codigo As Integer = 0, Optional ByVal todos As Boolean = False)
        Throw Desconhecido("AtualizarCodigo")
    End Sub

    Public Sub CarregaComboTabelaPreco()
        Throw Desconhecido("CarregaComboTabelaPreco")
    End Sub

    Public Sub LiberarJanela(ByVal codigo As Integer, ByVal todos As Boolean)
        Throw Desconhecido("LiberarJanela")
    End Sub

    Public Sub RefreshList()
        Throw Desconhecido("RefreshList")
    End Sub

    Public Sub RefreshTree()
        Throw Desconhecido("RefreshTree")
    End Sub

    Public Sub Requery()
        Throw Desconhecido("Requery")
    End Sub

    Public Sub vcy()
        Throw Desconhecido("vcy")
    End Sub

    Public Sub vcz()
        Throw Desconhecido("vcz")
    End Sub

    ' Names the record screens call after a record is saved or deleted; as for the record editors' names
    ' above, which Sync* table group each stands for is not known, so they fail. (RefreshList, vcy, amr:
    ' the record editors' names.)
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
