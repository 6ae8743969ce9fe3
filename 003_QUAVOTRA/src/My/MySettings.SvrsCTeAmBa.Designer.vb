Option Strict On
Option Explicit On


Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/NfeConsulta2/NfeConsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/NFeStatusServico2/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asm"& _ 
            "x")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.sefaz.mt.gov.br/ctews2/services/CteRecepcaoEvento")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_mt_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_mt_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.fazenda.pr.gov.br/cte/CteRecepcaoEvento")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_pr_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_pr_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.svrs.rs.gov.br/ws/cterecepcaoevento/cterecepcaoevento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_rs_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_rs_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/cteweb/services/cteRecepcaoEvento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_sp_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_sp_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.svrs.rs.gov.br/ws/cterecepcaoevento/cterecepcaoevento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_svrs_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_svrs_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte.fazenda.mg.gov.br/cte/services/RecepcaoEvento")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_mg_CteRecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_mg_CteRecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/ctews2/services/CteRecepcaoEvento")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_mt_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_mt_hom_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.cte.ms.gov.br:443/ws/CteRecepcaoEvento")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_ms_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_ms_hom_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hcte.fazenda.mg.gov.br/cte/services/RecepcaoEvento")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_mg_hom_CteRecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_mg_hom_CteRecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.cte.fazenda.pr.gov.br/cte/CteRecepcaoEvento")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_pr_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_pr_hom_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://cte-homologacao.svrs.rs.gov.br/ws/cterecepcaoevento/cterecepcaoevento.as"& _ 
            "mx")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_rs_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_rs_hom_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/cteweb/services/cteRecepcaoEvento.asmx"& _ 
            "")>  _
        Public ReadOnly Property QUAVOTRA_ws_cte_sp_hom_CteRecepcaoEvento_CteRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_cte_sp_hom_CteRecepcaoEvento_CteRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www1.nfe.fazenda.gov.br/NFeDistribuicaoDFe/NFeDistribuicaoDFe.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_an_NFeDistribuicaoDFe1_NFeDistribuicaoDFe() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_an_NFeDistribuicaoDFe1_NFeDistribuicaoDFe"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_am_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_am_NfeInutilizacao_NfeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeConsulta4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_am_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_am_NfeConsultaProtocolo_NfeConsulta4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_am_NfeInutilizacao1_NfeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_am_NfeInutilizacao1_NfeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeConsulta4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_am_NfeConsultaProtocolo1_NfeConsulta4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_am_NfeConsultaProtocolo1_NfeConsulta4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_am_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_am_NfeStatusServico_NfeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/RecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_am_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_am_RecepcaoEvento_RecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_am_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_am_NFeAutorizacao_NfeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_am_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_am_NFeRetAutorizacao_NfeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeInutilizacao4/NFeInutilizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ba_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ba_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeConsultaProtocolo4/NFeConsultaProtocol"& _ 
            "o4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ba_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ba_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeStatusServico4/NFeStatusServico4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ba_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ba_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/CadConsultaCadastro4/CadConsultaCadastro4.a"& _ 
            "smx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ba_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ba_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asm"& _ 
            "x")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ba_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ba_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeAutorizacao4/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ba_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ba_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx"& _ 
            "")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ba_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ba_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
    End Class
    
End Namespace
