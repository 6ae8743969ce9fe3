Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.as"& _ 
            "mx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeInutilizacao4/NFeInutilizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeConsultaProtocolo4/NFeConsultaProtocolo4"& _ 
            ".asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeStatusServico4/NFeStatusServico4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeAutorizacao4/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svrs_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svrs_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svcan_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svcan_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeStatusServico4/NFeStatusServico4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svcan_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svcan_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svcan_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svcan_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeAutorizacao4/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svcan_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svcan_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svcan_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svcan_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_an_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_an_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_NFeAutorizacao_NfeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NfeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_NFeRetAutorizacao_NfeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NfeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_NfeInutilizacao_NfeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NfeConsulta4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_NfeConsultaProtocolo_NfeConsulta4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/NfeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_NfeStatusServico_NfeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefaz.am.gov.br/nfce-services/services/RecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_RecepcaoEvento_RecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
    End Class
End Namespace
