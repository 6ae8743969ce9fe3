Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property dirSmartExport() As String
            Get
                Return CType(Me("dirSmartExport"),String)
            End Get
            Set
                Me("dirSmartExport") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfse_rs_caxias_nfse_ServicosPortService() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfse_rs_caxias_nfse_ServicosPortService"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfse.example/ServicosPort")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfse_rs_caxias_nfsehomol_ServicosPortService() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfse_rs_caxias_nfsehomol_ServicosPortService"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_am_hom_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_am_hom_RecepcaoEvento_RecepcaoEvento4"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_ce_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_ce_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asm"& _ 
            "x")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.fazenda.sp.gov.br/ws/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.fazenda.sp.gov.br/ws/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.fazenda.sp.gov.br/ws/NFeInutilizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.fazenda.sp.gov.br/ws/NFeConsultaProtocolo4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.fazenda.sp.gov.br/ws/NFeStatusServico4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.fazenda.sp.gov.br/ws/NFeRecepcaoEvento4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_sp_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_sp_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_rs_hom_NFeConsulta_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_rs_hom_NFeConsulta_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfce_svrs_hom_NFeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfce_svrs_hom_NFeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfe.sefaz.go.gov.br:80/nfe/services/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_go_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_go_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www1.nfe.fazenda.gov.br/NFeDistribuicaoDFe/NFeDistribuicaoDFe.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_an_NFeDistribuicaoDFe_NFeDistribuicaoDFe() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_an_NFeDistribuicaoDFe_NFeDistribuicaoDFe"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.fazenda.gov.br/NFeDistribuicaoDFe/NFeDistribuicaoDFe.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_an_hom_NFeDistribuicaoDFe_NFeDistribuicaoDFe() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_an_hom_NFeDistribuicaoDFe_NFeDistribuicaoDFe"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfse.caxias.rs.gov.br/portal/Servicos")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfse_rs_caxias_nfse_ServicosService() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfse_rs_caxias_nfse_ServicosService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://nfsehomol.caxias.rs.gov.br/portal/Servicos")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfse_rs_caxias_nfsehomol_ServicosService() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfse_rs_caxias_nfsehomol_ServicosService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe.svrs.rs.gov.br/ws/MDFeRecepcao/MDFeRecepcao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_Recepcao_MDFeRecepcao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_Recepcao_MDFeRecepcao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe.svrs.rs.gov.br/ws/MDFeRetRecepcao/MDFeRetRecepcao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_RetRecepcao_MDFeRetRecepcao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_RetRecepcao_MDFeRetRecepcao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe.svrs.rs.gov.br/ws/MDFeRecepcaoEvento/MDFeRecepcaoEvento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_RecepcaoEvento_MDFeRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_RecepcaoEvento_MDFeRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe.svrs.rs.gov.br/ws/MDFeConsulta/MDFeConsulta.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_Consulta_MDFeConsulta() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_Consulta_MDFeConsulta"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe.svrs.rs.gov.br/ws/MDFeStatusServico/MDFeStatusServico.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_StatusServico_MDFeStatusServico() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_StatusServico_MDFeStatusServico"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe.svrs.rs.gov.br/ws/MDFeConsNaoEnc/MDFeConsNaoEnc.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_ConsNaoEnc_MDFeConsNaoEnc() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_ConsNaoEnc_MDFeConsNaoEnc"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe.svrs.rs.gov.br/ws/MDFeDistribuicaoDFe/MDFeDistribuicaoDFe.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_Distribuicao_MDFeDistribuicaoDFe() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_Distribuicao_MDFeDistribuicaoDFe"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe.svrs.rs.gov.br/ws/MDFeRecepcaoSinc/MDFeRecepcaoSinc.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_RecepcaoSinc_MDFeRecepcaoSinc() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_RecepcaoSinc_MDFeRecepcaoSinc"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeRecepcao/MDFeRecepcao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_hom_Recepcao_MDFeRecepcao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_hom_Recepcao_MDFeRecepcao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeRetRecepcao/MDFeRetRecepcao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_hom_RetRecepcao_MDFeRetRecepcao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_hom_RetRecepcao_MDFeRetRecepcao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeRecepcaoEvento/MDFeRecepcaoEvento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_hom_RecepcaoEvento_MDFeRecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_hom_RecepcaoEvento_MDFeRecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeConsulta/MDFeConsulta.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_hom_Consulta_MDFeConsulta() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_hom_Consulta_MDFeConsulta"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeStatusServico/MDFeStatusServico.asm"& _ 
            "x")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_hom_StatusServico_MDFeStatusServico() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_hom_StatusServico_MDFeStatusServico"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeConsNaoEnc/MDFeConsNaoEnc.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_hom_ConsNaoEnc_MDFeConsNaoEnc() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_hom_ConsNaoEnc_MDFeConsNaoEnc"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeDistribuicaoDFe/MDFeDistribuicaoDFe.a"& _ 
            "smx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_hom_DistribuicaoDFe_MDFeDistribuicaoDFe() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_hom_DistribuicaoDFe_MDFeDistribuicaoDFe"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://mdfe-homologacao.svrs.rs.gov.br/ws/MDFeRecepcaoSinc/MDFeRecepcaoSinc.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_mdfe_hom_RecepcaoSinc_MDFeRecepcaoSinc() As String
            Get
                Return CType(Me("QUAVOTRA_ws_mdfe_hom_RecepcaoSinc_MDFeRecepcaoSinc"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NfeInutilizacao_NFeInutilizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeconsultaprotocolo4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfestatusservico4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NfeStatusServico_NFeStatusServico4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/cadconsultacadastro4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NfeConsultaCadastro_CadConsultaCadastro4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NfeConsultaCadastro_CadConsultaCadastro4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nferecepcaoevento4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_RecepcaoEvento_NFeRecepcaoEvento4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeautorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NFeAutorizacao_NFeAutorizacao4"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nferetautorizacao4.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NFeRetAutorizacao_NFeRetAutorizacao4"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.QUAVOTRA.My.MySettings
            Get
                Return Global.QUAVOTRA.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
