Partial Public NotInheritable Class LicenseManager

    ' FeatureFlags names the finance files (group 3) use, each handing on to one of LicenseManager's
    ' own functions, as in LicenseManager.FeatureFlags.vb. Read from the callers: GetLevel and
    ' GetStockMode are compared with edition numbers (= GetEdition, like vvv); IsModuleEnabled takes
    ' the (task, sale) pair of CheckAccess. Guesses (no caller decides them): vvu/GetSetting/GetMode
    ' (a text the code compares with fixed values) = GetDocument; myk = HasBanks; UsesLotControl =
    ' IsEditionSix (stock); IsRecordSyncEnabled = CheckDefaultAccess; HasPrimaryModule = HasNFe;
    ' HasSecondaryModule = HasNFCe.

    Public Function GetLevel() As NORRARA.Licencas.Lorrania.EdicoesQuadatro
        Return Me.GetEdition()
    End Function

    Public Function GetStockMode() As NORRARA.Licencas.Lorrania.EdicoesQuadatro
        Return Me.GetEdition()
    End Function

    Public Function IsModuleEnabled(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccess(tarefa, venda)
    End Function

    Public Function vvu() As String
        Return Me.GetDocument()
    End Function

    Public Function GetSetting() As String
        Return Me.GetDocument()
    End Function

    Public Function GetMode() As String
        Return Me.GetDocument()
    End Function

    Public Function myk() As Boolean
        Return Me.HasBanks()
    End Function

    Public Function UsesLotControl() As Boolean
        Return Me.IsEditionSix()
    End Function

    Public Function IsRecordSyncEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function HasPrimaryModule() As Boolean
        Return Me.HasNFe()
    End Function

    Public Function HasSecondaryModule() As Boolean
        Return Me.HasNFCe()
    End Function

End Class
