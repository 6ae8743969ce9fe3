Namespace My
    
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_hom_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812391)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_hom_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812381)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_hom_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812699)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812763)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812567)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812633)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811931)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811988)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811794)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811858)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812174)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812240)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/CadConsultaCadastro4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812050)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276812118)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811411)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811465)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811273)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811333)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811663)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811721)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811530)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276811584)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeInutilizacao4/NFeInutilizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814976)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276815042)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeStatusServico4/NFeStatusServico4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814858)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814922)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeAutorizacao4/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276815237)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276815297)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276815111)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276815169)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814473)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814537)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814344)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814404)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svcan_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814730)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeStatusServico4/NFeStatusServico4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svcan_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814803)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svcan_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814608)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeAutorizacao4/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svcan_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814672)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svcan_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276813965)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_an_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814032)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276813837)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NfeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276813892)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NfeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814209)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NfeConsulta4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814334)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NfeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814132)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/RecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276814195)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276813482)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276813469)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276813534)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276813335)),String)
            End Get
        End Property
    End Class
End Namespace
