Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/nfeConsultaDest/nfeConsultaDest.asm"& _ 
            "x")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NfeConsultaDest_NfeConsultaDest() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NfeConsultaDest_NfeConsultaDest"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/nfeDownloadNF/nfeDownloadNF.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NfeDownloadNF_NfeDownloadNF"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx"& _ 
            "")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.as"& _ 
            "mx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asm"& _ 
            "x")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe-homologacao.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/nfeConsultaDest/nfeConsultaDest.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_NfeConsultaDest_NfeConsultaDest() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_NfeConsultaDest_NfeConsultaDest"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/nfeDownloadNF/nfeDownloadNF.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_NfeDownloadNF_NfeDownloadNF"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_rs_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_rs_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeautorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeconsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/nferetautorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/ws/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.sp.gov.br/eventosWEB/services/RecepcaoEvento.asmx"& _ 
            "")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfeautorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfeconsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/nferetautorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/ws/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.sp.gov.br/eventosWEB/services/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_sp_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_sp_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeConsulta2/NfeConsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeDownloadNF/NfeDownloadNF.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NfeDownloadNF_NfeDownloadNF"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeInutilizacao2/NfeInutilizacao2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/NFeStatusServico2/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.sefazvirtual.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeConsulta2/NfeConsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeDownloadNF/NfeDownloadNF.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_NfeDownloadNF_NfeDownloadNF"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeInutilizacao2/NfeInutilizacao2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/NFeStatusServico2/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.sefazvirtual.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svan_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svan_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NfeAutorizacao/NfeAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NfeConsulta2/NfeConsulta2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_hom_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NfeRetAutorizacao/NfeRetAutorizacao.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/NFeStatusServico2/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_hom_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.svc.fazenda.gov.br/RecepcaoEvento/RecepcaoEvento.asmx")>  _
        Public ReadOnly Property QUAVOTRA_ws_nfe_svc_an_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("QUAVOTRA_ws_nfe_svc_an_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
    End Class
End Namespace
