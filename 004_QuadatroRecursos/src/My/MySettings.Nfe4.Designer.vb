Option Strict On
Option Explicit On


Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeStatusServico4")>
        Public ReadOnly Property Quadatro_ws_nfe_ms_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806247)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/CadConsultaCadastro4")>
        Public ReadOnly Property Quadatro_ws_nfe_ms_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806237)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeRecepcaoEvento4")>
        Public ReadOnly Property Quadatro_ws_nfe_ms_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806557)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeAutorizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_ms_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806618)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeRetAutorizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_ms_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806412)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeInutilizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_mt_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806472)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeConsulta4")>
        Public ReadOnly Property Quadatro_ws_nfe_mt_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805760)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeStatusServico4")>
        Public ReadOnly Property Quadatro_ws_nfe_mt_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805881)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/CadConsultaCadastro4")>
        Public ReadOnly Property Quadatro_ws_nfe_mt_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805687)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento4")>
        Public ReadOnly Property Quadatro_ws_nfe_mt_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805751)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeAutorizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_mt_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806057)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeRetAutorizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_mt_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806115)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeInutilizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_pe_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276806111)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeConsultaProtocolo4")>
        Public ReadOnly Property Quadatro_ws_nfe_pe_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805911)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeStatusServico4")>
        Public ReadOnly Property Quadatro_ws_nfe_pe_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805973)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeRecepcaoEvento4")>
        Public ReadOnly Property Quadatro_ws_nfe_pe_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805267)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeAutorizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_pe_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805320)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeRetAutorizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_pe_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805122)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeInutilizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_pr_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805246)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeConsultaProtocolo4")>
        Public ReadOnly Property Quadatro_ws_nfe_pr_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805558)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeStatusServico4")>
        Public ReadOnly Property Quadatro_ws_nfe_pr_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805620)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/CadConsultaCadastro4")>
        Public ReadOnly Property Quadatro_ws_nfe_pr_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805426)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeRecepcaoEvento4")>
        Public ReadOnly Property Quadatro_ws_nfe_pr_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276805490)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeAutorizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_pr_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808875)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeRetAutorizacao4")>
        Public ReadOnly Property Quadatro_ws_nfe_pr_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808861)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_rs_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808921)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_rs_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808721)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_rs_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808791)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://cad.sefazrs.rs.gov.br/ws/cadconsultacadastro/cadconsultacadastro4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_rs_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276809101)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_rs_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276809165)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_rs_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808970)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_rs_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276809084)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfeinutilizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_sp_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808376)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfeconsultaprotocolo4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_sp_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808432)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfestatusservico4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_sp_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808246)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/cadconsultacadastro4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_sp_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808300)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nferecepcaoevento4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_sp_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808620)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfeautorizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_sp_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808677)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nferetautorizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_sp_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808671)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NFeInutilizacao4/NFeInutilizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svan_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808475)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svan_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808529)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NFeStatusServico4/NFeStatusServico4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svan_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807829)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svan_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807889)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NFeAutorizacao4/NFeAutorizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svan_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807692)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svan_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807748)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808070)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808188)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807936)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://cad.svrs.rs.gov.br/ws/cadconsultacadastro/cadconsultacadastro4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276808060)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svrs_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807298)), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276807417)), String)
            End Get
        End Property

    End Class

End Namespace
