Option Strict On
Option Explicit On


Namespace My
    
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/CadConsultaCadastro4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.ce.gov.br:80/nfe4/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/CadConsultaCadastro4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.mg.gov.br/nfe2/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mg_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mg_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/CadConsultaCadastro4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.ms.gov.br:443/ws/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ms_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ms_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_NfeInutilizacao_NfeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeConsulta4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_NfeConsultaProtocolo_NfeConsulta4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_NfeStatusServico_NfeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/CadConsultaCadastro4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/RecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_RecepcaoEvento_RecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_NFeAutorizacao_NfeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.mt.gov.br/nfews/v2/services/NfeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_mt_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_mt_NFeRetAutorizacao_NfeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pe_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pe_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeInutilizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeStatusServico4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/CadConsultaCadastro4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefa.pr.gov.br/nfe/NFeRetAutorizacao4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_pr_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_pr_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
    End Class
End Namespace
