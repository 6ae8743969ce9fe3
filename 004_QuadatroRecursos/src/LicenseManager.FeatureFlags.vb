Imports NORRARA

''' <summary>
''' The licence as the screens ask it (AppSession.Session.FeatureFlags / Features): the names the
''' callers use, each handing on to the member of this class that decides it from the licensed
''' edition and the licence's options. Which member each name stands for is read from the callers
''' (see the notes of the group-1 work); the decision itself stays the one written above.
''' </summary>
Partial Public NotInheritable Class LicenseManager

    ''' <summary>The licensed edition (AccessControl compares catalog editions with it).</summary>
    Public Function vvv() As Licencas.Lorrania.EdicoesQuadatro
        Return Me.GetEdition()
    End Function

    Public Function GetLicenseEdition() As Licencas.Lorrania.EdicoesQuadatro
        Return Me.GetEdition()
    End Function

    ''' <summary>The licensee's name.</summary>
    Public Function GetLicenseeName() As String
        Return Me.GetName()
    End Function

    Public Function myh() As String
        Return Me.GetName()
    End Function

    ''' <summary>The licence's alias.</summary>
    Public Function GetAppName() As String
        Return Me.GetAlias()
    End Function

    ''' <summary>The reseller (first argument of NORRARA.Licencas.Suporte).</summary>
    Public Function GetLicenseCode() As Licencas.Lorrania.Revendas
        Return Me.GetReseller()
    End Function

    Public Function SystemCode() As Licencas.Lorrania.Revendas
        Return Me.GetReseller()
    End Function

    ''' <summary>Administracao area.</summary>
    Public Function vwb(ByVal param As Boolean) As Boolean
        Return Me.AllowAccess(param)
    End Function

    ''' <summary>Servicos area.</summary>
    Public Function myc(Optional ByVal tarefa As Boolean = False, Optional ByVal venda As Boolean = False) As Boolean
        Return Me.CheckAccess(tarefa, venda)
    End Function

    ''' <summary>Faturamento area (every caller gives both arguments).</summary>
    Public Function myd(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(tarefa, venda)
    End Function

    ''' <summary>
    ''' The other member under this name: the text ReportFilterForm6 gives every fiscal export as
    ''' its file's name (LogFileWriter.ArchivePeriodZip's prefix, ReportExporter3's fileNamePrefix,
    ''' FiscalReportExporter2's filePrefix, FiscalReportExporter's cNome), which each writer puts
    ''' after the desktop folder. It is the name AccessChecker.RetornaPasta gives the company's
    ''' folder of exports (an absolute folder there would make a path that does not exist).
    ''' </summary>
    Public Function myd() As String
        Return UCase(Trim(Me.GetAppName()))
    End Function

    Public Function Possui_ModuloComercial(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(tarefa, venda)
    End Function

    ''' <summary>Alerts.</summary>
    Public Function HasBackupLicense(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(tarefa, venda)
    End Function

    ''' <summary>Alerts.</summary>
    Public Function IsResellerLicensed(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccess(tarefa, venda)
    End Function

    Public Function IsEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    ''' <summary>DatabaseManager.</summary>
    Public Function IsActive() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    ''' <summary>Imobilizado area (its catalog entries are edition 5).</summary>
    Public Function mym() As Boolean
        Return Me.IsEditionFive()
    End Function

    Public Function ModuleFourEnabled() As Boolean
        Return Me.IsEditionFive()
    End Function

    ''' <summary>Estoque area (its catalog entries need edition 6 exactly).</summary>
    Public Function myo() As Boolean
        Return Me.IsEditionSix()
    End Function

    Public Function ModuleElevenEnabled() As Boolean
        Return Me.IsEditionSix()
    End Function

    Public Function VisualizarModulosEstoque() As Boolean
        Return Me.IsEditionSix()
    End Function

    Public Function Possui_ModuloEstoque(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.IsEditionSix()
    End Function

    ''' <summary>Plano_Custeio area.</summary>
    Public Function myp() As Boolean
        Return Me.HasAdvancedModules()
    End Function

    Public Function ModuleTenEnabled() As Boolean
        Return Me.HasAdvancedModules()
    End Function

    Public Function VisualizarModulosCusteio() As Boolean
        Return Me.HasAdvancedModules()
    End Function

    Public Function VisualizarModulosCorporativos() As Boolean
        Return Me.IsAdvancedEdition()
    End Function

    Public Function VisualizarModulosPortal() As Boolean
        Return Me.IsEditionAtLeastThree()
    End Function

    Public Function VisualizarModulosLucroReal() As Boolean
        Return Me.IsEditionThreeOrFive()
    End Function

    ''' <summary>Alerts.</summary>
    Public Function HasFullLicense() As Boolean
        Return Me.IsAdvancedEdition()
    End Function

    ''' <summary>Alerts.</summary>
    Public Function HasInstallmentLicense() As Boolean
        Return Me.HasBanks()
    End Function

    Public Function HasExtraModule() As Boolean
        Return Me.HasAccounting()
    End Function

    ''' <summary>Bank files (CNAB) screens.</summary>
    Public Function vvx() As Boolean
        Return Me.HasBanks()
    End Function

    Public Function vvw() As Boolean
        Return Me.HasNFe()
    End Function

    Public Function vvy() As Boolean
        Return Me.HasNFCe()
    End Function

    Public Function myf() As Boolean
        Return Me.HasNFSe()
    End Function

    Public Function myl() As Boolean
        Return Me.HasAccounting()
    End Function

    Public Function myg() As Boolean
        Return Me.IsEditionThreeOrFive()
    End Function

    Public Function myq() As Boolean
        Return Me.IsEditionAtLeastThree()
    End Function

    Public Function IsActive(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccess(tarefa, venda)
    End Function

    Public Function IsModuleActive() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function IsIniOptionAllowed() As Boolean
        Return Me.AllowAccess(True)
    End Function

End Class
