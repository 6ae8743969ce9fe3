Imports NORRARA

''' <summary>
''' The licence names group 4's screens (stock, products, item selection) ask, each handing on to
''' the member of LicenseManager that decides it (same style as LicenseManager.FeatureFlags.vb).
''' Which member each name stands for is a guess from the name and the call (notes/g4.md): options
''' with the (tarefa, venda) shape go to CheckAccessLevel, plain feature switches to
''' CheckDefaultAccess (any registered edition), modes to the edition tests.
''' </summary>
Partial Public NotInheritable Class LicenseManager

    Public Function IsEditAllowed(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(tarefa, venda)
    End Function

    Public Function IsContactControlEnabled(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(tarefa, venda)
    End Function

    Public Function HasAccess(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(tarefa, venda)
    End Function

    Public Function AllowsObservations(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(tarefa, venda)
    End Function

    Public Function UsesChartOfAccounts() As Boolean
        Return Me.HasAccounting()
    End Function

    Public Function IsSefazLoginEnabled() As Boolean
        Return Me.HasNFe()
    End Function

    Public Function IsCorporateMode() As Boolean
        Return Me.IsAdvancedEdition()
    End Function

    Public Function IsAdvancedEnabled() As Boolean
        Return Me.IsAdvancedEdition()
    End Function

    Public Function IsErpMode() As Boolean
        Return Me.IsAdvancedEdition()
    End Function

    Public Function IsBillingMode() As Boolean
        Return Me.HasBanks()
    End Function

    Public Function IsSharedMode() As Boolean
        Return Me.IsEditionThreeOrFive()
    End Function

    Public Function IsCondominium() As Boolean
        Return Me.IsEditionFive()
    End Function

    Public Function IsStockExpenseEnabled() As Boolean
        Return Me.IsEditionSix()
    End Function

    Public Function IsFirstModuleEnabled() As Boolean
        Return Me.HasAdvancedModules()
    End Function

    Public Function IsSecondModuleEnabled() As Boolean
        Return Me.HasAdvancedModules()
    End Function

    Public Function GetClientName() As String
        Return Me.GetName()
    End Function

    Public Function GetWarrantyLevel() As Licencas.Lorrania.EdicoesQuadatro
        Return Me.GetEdition()
    End Function

    Public Function ShowsHints() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function IsWarrantyControlEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function IsSecondTabEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function IsExpensesEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function myr() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function myn() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function IsLinkCheckEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function IsAlternate1Enabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function IsAlternate2Enabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function IsAlternate3Enabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function HasFirstPermission() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function HasSecondPermission() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function HasThirdPermission() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function AllowsGroupPrintOne() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function AllowsGroupPrintTwo() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function AllowsGroupPrintThree() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function AllowsDetails() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    ''' <summary>The user the session logged in (FiscalNoteService.ImportXmlFile records it).</summary>
    Public Function GetCurrentUserId() As String
        Return AppSession.CurrentState.Logger.GetUserId()
    End Function

    ''' <summary>A printer model name and a print layout code: no member of the licence holds them.</summary>
    Public Function GetPrintLayoutCode() As String
        Throw New NotSupportedException("FeatureFlags.GetPrintLayoutCode: no member of the licence answers to this name")
    End Function

End Class
