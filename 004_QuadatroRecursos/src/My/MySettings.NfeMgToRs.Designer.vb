Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mg_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NfeStatus2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NfeStatus2_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mg_NfeStatus2_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mg_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.ms.gov.br:443/homologacao/services2/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.ms.gov.br/homologacao/services2/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_hom_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_hom_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.ms.gov.br/homologacao/services2/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_hom_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_hom_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.ms.gov.br:443/homologacao/services2/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.ms.gov.br/homologacao/services2/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_hom_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_hom_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.ms.gov.br/homologacao/services2/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/producao/services2/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br/producao/services2/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br/producao/services2/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/producao/services2/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br/producao/services2/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br/producao/services2/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ms_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_ms_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_hom_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_hom_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_hom_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_hom_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_hom_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_hom_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mt_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_mt_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_hom_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_hom_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_hom_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pe_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pe_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/nfeConsultaDest/nfeConsultaDest.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NfeConsultaDest_NfeConsultaDest() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_hom_NfeConsultaDest_NfeConsultaDest"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_hom_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/nfeDownloadNF/nfeDownloadNF.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_hom_NfeDownloadNF_NfeDownloadNF"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_hom_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_hom_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/nfeConsultaDest/nfeConsultaDest.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_NfeConsultaDest_NfeConsultaDest() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_NfeConsultaDest_NfeConsultaDest"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/nfeDownloadNF/nfeDownloadNF.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_rs_NfeDownloadNF_NfeDownloadNF"),String)
            End Get
        End Property
    End Class
End Namespace
