Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276800463)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276800263)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276800322)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_rs_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799672)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeautorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799725)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeconsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799530)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_hom_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799591)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nferetautorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799907)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799970)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/eventosWEB/services/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799964)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfeautorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799765)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfeconsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799822)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799111)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nferetautorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799231)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799034)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/eventosWEB/services/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_sp_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799088)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799397)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeConsulta2/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799456)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeDownloadNF/NfeDownloadNF.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799451)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeInutilizacao2/NfeInutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799248)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276799315)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeStatusServico2/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802704)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802769)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802572)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeConsulta2/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802631)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeDownloadNF/NfeDownloadNF.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803002)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeInutilizacao2/NfeInutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276803055)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802858)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NFeStatusServico2/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802919)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svan_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802208)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802203)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NfeConsulta2/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802260)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802069)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeStatusServico2/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802136)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802462)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802523)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/NfeConsulta2/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802320)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802381)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/NFeStatusServico2/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801676)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.svc.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svc_an_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801742)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801543)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801602)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801981)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276802047)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801852)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801916)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801211)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801266)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801065)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_svrs_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me(StringResources.GetCachedString(1276801127)),String)
            End Get
        End Property
        
    End Class
    
End Namespace
