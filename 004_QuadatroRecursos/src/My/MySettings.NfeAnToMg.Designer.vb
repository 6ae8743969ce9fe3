Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_an_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793442)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.nfe.fazenda.gov.br/NFeConsultaDest/NFeConsultaDest.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_an_NfeConsultaDest_NFeConsultaDest() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793435)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.nfe.fazenda.gov.br/NfeDownloadNF/NfeDownloadNF.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_an_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793746)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.nfe.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_an_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793793)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.sefaz.ba.gov.br/webservices/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793658)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.sefaz.ba.gov.br/webservices/NfeConsulta/NfeConsulta.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_hom_NfeConsultaProtocolo_NfeConsulta() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793715)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.sefaz.ba.gov.br/webservices/NfeInutilizacao/NfeInutilizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_hom_NfeInutilizacao_NfeInutilizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793007)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.sefaz.ba.gov.br/webservices/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793066)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.sefaz.ba.gov.br/webservices/NFeStatusServico/NFeStatusServico.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_hom_NfeStatusServico_NfeStatusServico() As String
            Get
                Return CType(Me(StringResources.Lookup(1276792869)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.sefaz.ba.gov.br/webservices/sre/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.Lookup(1276792934)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276792927)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NfeConsulta/NfeConsulta.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NfeConsultaProtocolo_NfeConsulta() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793232)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NfeInutilizacao/NfeInutilizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NfeInutilizacao_NfeInutilizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793288)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793091)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/NFeStatusServico/NFeStatusServico.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_NfeStatusServico_NfeStatusServico() As String
            Get
                Return CType(Me(StringResources.Lookup(1276793214)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ba.gov.br/webservices/sre/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ba_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796599)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfeh.sefaz.ce.gov.br:80/nfe2/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796648)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfeh.sefaz.ce.gov.br:443/nfe2/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_hom_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796449)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfeh.sefaz.ce.gov.br:80/nfe2/services/NfeDownloadNF")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_hom_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796442)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfeh.sefaz.ce.gov.br:443/nfe2/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_hom_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796493)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfeh.sefaz.ce.gov.br/nfe2/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796814)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfeh.sefaz.ce.gov.br:443/nfe2/services/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_hom_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796873)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfeh.sefaz.ce.gov.br:443/nfe2/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796680)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe2/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796737)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ce.gov.br:443/nfe2/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796090)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe2/services/NfeDownloadNF")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796139)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ce.gov.br:443/nfe2/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796126)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ce.gov.br/nfe2/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795927)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ce.gov.br:443/nfe2/services/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795986)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.ce.gov.br:443/nfe2/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_ce_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796297)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homolog.sefaz.go.gov.br/nfe/services/v2/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796354)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homolog.sefaz.go.gov.br/nfe/services/v2/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_hom_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796219)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homolog.sefaz.go.gov.br/nfe/services/v2/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_hom_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276796268)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homolog.sefaz.go.gov.br/nfe/services/v2/NfeRecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_hom_NfeRecepcaoEvento_NfeRecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795561)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homolog.sefaz.go.gov.br/nfe/services/v2/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795624)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homolog.sefaz.go.gov.br/nfe/services/v2/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_hom_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795435)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.go.gov.br/nfe/services/v2/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795498)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.go.gov.br/nfe/services/v2/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795487)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.go.gov.br/nfe/services/v2/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795788)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.go.gov.br/nfe/services/v2/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795845)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.go.gov.br/nfe/services/v2/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795648)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.go.gov.br/nfe/services/v2/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_go_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795775)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795056)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_hom_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795113)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_hom_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276794914)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276794911)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_hom_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276794974)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hnfe.fazenda.mg.gov.br/nfe2/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795289)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795350)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795147)),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_mg_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.Lookup(1276795256)),String)
            End Get
        End Property

    End Class
End Namespace
