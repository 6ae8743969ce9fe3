Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeAutorizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeRetAutorizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeInutilizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeConsultaProtocolo4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeStatusServico4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeRecepcaoEvento4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NFeAutorizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_hom_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_hom_NFeAutorizacao_NfeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NfeRetAutorizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_hom_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_hom_NFeRetAutorizacao_NfeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NfeInutilizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_hom_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_hom_NfeInutilizacao_NfeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NfeConsulta4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_hom_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_hom_NfeConsultaProtocolo_NfeConsulta4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NfeStatusServico4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_hom_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_hom_NfeStatusServico_NfeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/RecepcaoEvento4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_am_hom_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_am_hom_RecepcaoEvento_RecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NFeAutorizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_mt_hom_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_mt_hom_NFeAutorizacao_NfeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NFeRetAutorizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_mt_hom_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_mt_hom_NFeRetAutorizacao_NfeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NfeInutilizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_mt_hom_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_mt_hom_NfeInutilizacao_NfeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NfeConsulta4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_mt_hom_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_mt_hom_NfeConsultaProtocolo_NfeConsulta4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NfeStatusServico4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_mt_hom_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_mt_hom_NfeStatusServico_NfeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/RecepcaoEvento4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_mt_hom_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_mt_hom_RecepcaoEvento_RecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeAutorizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeRetAutorizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeInutilizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeConsultaProtocolo4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeStatusServico4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeRecepcaoEvento4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_ms_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_ms_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeAutorizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeRetAutorizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeInutilizacao4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeConsultaProtocolo4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeStatusServico4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeRecepcaoEvento4"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_pr_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_pr_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx"),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property

    End Class
End Namespace
