Imports NORRARA

''' <summary>
''' FeatureFlags names group 7's editors use, each handing on to one of LicenseManager's own checks
''' (as LicenseManager.FeatureFlags.vb does for group 1). The (tarefa, venda) checks are
''' CheckAccess, like myc/myd; vvu is read as the licensee's document (CadastroForm fills the CNPJ
''' box with it). The rest are guesses, no caller decides them: IsAdvanced = IsAdvancedEdition,
''' UsesInstallments / IsPaymentControlEnabled = HasBanks (as HasInstallmentLicense),
''' IsExtendedModeEnabled = HasAdvancedModules, HasServicesLicense = HasNFSe, VendaPDV = HasNFCe,
''' GetMode = GetEditionName; the other yes/no flags = CheckDefaultAccess (as IsEnabled/IsActive).
''' </summary>
Partial Public NotInheritable Class LicenseManager

    Public Function HasModuleLicense(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return CheckAccess(tarefa, venda)
    End Function

    Public Function HasExtendedAccess(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return CheckAccess(tarefa, venda)
    End Function

    Public Function IsAllowed(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return CheckAccess(tarefa, venda)
    End Function

    Public Function HasSalesModule(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return CheckAccess(tarefa, venda)
    End Function

    Public Function IsEnabled(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return CheckAccess(tarefa, venda)
    End Function

    Public Function IsAdvanced() As Boolean
        Return IsAdvancedEdition()
    End Function

    Public Function UsesInstallments() As Boolean
        Return HasBanks()
    End Function

    Public Function IsPaymentControlEnabled() As Boolean
        Return HasBanks()
    End Function

    Public Function IsExtendedModeEnabled() As Boolean
        Return HasAdvancedModules()
    End Function

    Public Function HasServicesLicense() As Boolean
        Return HasNFSe()
    End Function

    Public Function VendaPDV() As Boolean
        Return HasNFCe()
    End Function

    Public Function UsesSalesRepresentatives() As Boolean
        Return CheckDefaultAccess()
    End Function

    Public Function IsHelpEditingAllowed() As Boolean
        Return CheckDefaultAccess()
    End Function

    Public Function HasFuelLicense() As Boolean
        Return CheckDefaultAccess()
    End Function

    Public Function HasConstructionLicense() As Boolean
        Return CheckDefaultAccess()
    End Function

    Public Function HasBranches() As Boolean
        Return CheckDefaultAccess()
    End Function

End Class
