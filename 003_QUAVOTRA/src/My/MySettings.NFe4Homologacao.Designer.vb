Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfeh.sefaz.ce.gov.br:80/nfe4/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfeh.sefaz.ce.gov.br:80/nfe4/services/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfeh.sefaz.ce.gov.br:80/nfe4/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfw_ce_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfw_ce_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfeh.sefaz.ce.gov.br:80/nfe4/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfeh.sefaz.ce.gov.br:80/nfe4/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://homolog.sefaz.go.gov.br:80/nfe/services/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://homolog.sefaz.go.gov.br:80/nfe/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://homolog.sefaz.go.gov.br:80/nfe/services/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://homolog.sefaz.go.gov.br:80/nfe/services/CadConsultaCadastro4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_hom_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_hom_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://homolog.sefaz.go.gov.br:80/nfe/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://homolog.sefaz.go.gov.br:80/nfe/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://homolog.sefaz.go.gov.br:80/nfe/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.sefaz.ms.gov.br:443/ws/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.sefaz.ms.gov.br:443/ws/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.sefaz.ms.gov.br:443/ws/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.sefaz.ms.gov.br:443/ws/CadConsultaCadastro4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_hom_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_hom_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.sefaz.ms.gov.br:443/ws/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.sefaz.ms.gov.br:443/ws/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.sefaz.ms.gov.br:443/ws/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_hom_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_hom_NfeInutilizacao_NfeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeConsulta4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_hom_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_hom_NfeConsultaProtocolo_NfeConsulta4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_hom_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_hom_NfeStatusServico_NfeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/CadConsultaCadastro4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_hom_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_hom_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_hom_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_hom_RecepcaoEvento_RecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_hom_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_hom_NFeAutorizacao_NfeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_hom_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_hom_NFeRetAutorizacao_NfeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/CadConsultaCadastro4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_hom_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_hom_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
    End Class
End Namespace
