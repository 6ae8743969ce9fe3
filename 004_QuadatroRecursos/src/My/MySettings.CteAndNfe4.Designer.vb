Option Strict On
Option Explicit On

Namespace My
    
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801440)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801436)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.sefaz.mt.gov.br/ctews2/services/CteRecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_cte_mt_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801495)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.fazenda.pr.gov.br/cte/CteRecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_cte_pr_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801298)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.svrs.rs.gov.br/ws/cterecepcaoevento/cterecepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_cte_rs_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801353)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/cteweb/services/cteRecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_cte_sp_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804740)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.svrs.rs.gov.br/ws/cterecepcaoevento/cterecepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_cte_svrs_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804803)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.fazenda.mg.gov.br/cte/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_cte_mg_CteRecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804668)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/ctews2/services/CteRecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_cte_mt_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804724)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.cte.ms.gov.br:443/ws/CteRecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_cte_ms_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805047)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hcte.fazenda.mg.gov.br/cte/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_cte_mg_hom_CteRecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805110)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.cte.fazenda.pr.gov.br/cte/CteRecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_cte_pr_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804914)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte-homologacao.svrs.rs.gov.br/ws/cterecepcaoevento/cterecepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_cte_rs_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804973)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/cteweb/services/cteRecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_cte_sp_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804268)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www1.nfe.fazenda.gov.br/NFeDistribuicaoDFe/NFeDistribuicaoDFe.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_an_NFeDistribuicaoDFe1_NFeDistribuicaoDFe() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804335)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804137)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeConsulta4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804193)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NfeInutilizacao1_NfeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804190)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeConsulta4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NfeConsultaProtocolo1_NfeConsulta4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804503)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804557)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804363)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804477)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803767)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeInutilizacao4/NFeInutilizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803827)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803627)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeStatusServico4/NFeStatusServico4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803689)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/CadConsultaCadastro4/CadConsultaCadastro4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804007)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804071)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeAutorizacao4/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276804060)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803862)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803922)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803210)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803272)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/CadConsultaCadastro4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803078)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803142)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803519)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803569)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803373)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803429)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/CadConsultaCadastro4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806819)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806883)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806872)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806674)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806734)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807046)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807108)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806914)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807035)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806317)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806377)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806177)),String)
            End Get
        End Property
    End Class
End Namespace
