''' <summary>
''' What group 7's editors ask of AppSession.ActiveHandle (the extra databases) after saving or
''' deleting a record: copy that record (code, all) or refresh. Which of the Sync* table groups each
''' name stands for is not known (the editors name them under other or obfuscated names), so they
''' fail; ActiveHandle is Nothing unless extra databases are set up, and the editors check that first.
''' </summary>
Partial Public NotInheritable Class DatabaseManager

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

End Class
