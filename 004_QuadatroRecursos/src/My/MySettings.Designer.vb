Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared _instance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "Função para salvar automaticamente as configurações do My"
#If _MyType = "WindowsForms" Then
    Private Shared _isInitialized As Boolean

    Private Shared _syncRoot As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub SaveSettingsOnExit(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            SettingsModule.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared Function GetInstance() As MySettings
                
#If _MyType = "WindowsForms" Then
            If Not _isInitialized Then
                SyncLock _syncRoot
                    If Not _isInitialized Then
                        AddHandler My.Application.Shutdown, AddressOf SaveSettingsOnExit
                        _isInitialized = True
                    End If
                End SyncLock
            End If
#End If
            Return _instance
        End Function
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.pr.gov.br/nfe/NFeConsulta3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_NfeConsultaProtocolo_NfeConsulta3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_NfeConsultaProtocolo_NfeConsulta3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.pr.gov.br/nfe/NFeAutorizacao3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_NFeAutorizacao_NfeAutorizacao3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_NFeAutorizacao_NfeAutorizacao3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.pr.gov.br/nfe/NFeInutilizacao3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_NfeInutilizacao_NfeInutilizacao3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_NfeInutilizacao_NfeInutilizacao3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.pr.gov.br/nfe/NFeRetAutorizacao3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_NFeRetAutorizacao_NfeRetAutorizacao3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_NFeRetAutorizacao_NfeRetAutorizacao3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.pr.gov.br/nfe/NFeStatusServico3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_NfeStatusServico_NfeStatusServico3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_NfeStatusServico_NfeStatusServico3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.fazenda.pr.gov.br/nfe/NFeRecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.pr.gov.br/nfe/NFeAutorizacao3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NFeAutorizacao_NfeAutorizacao3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_hom_NFeAutorizacao_NfeAutorizacao3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.pr.gov.br/nfe/NFeConsulta3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NfeConsultaProtocolo_NfeConsulta3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_hom_NfeConsultaProtocolo_NfeConsulta3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.pr.gov.br/nfe/NFeInutilizacao3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NfeInutilizacao_NfeInutilizacao3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_hom_NfeInutilizacao_NfeInutilizacao3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.pr.gov.br/nfe/NFeRetAutorizacao3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NFeRetAutorizacao_NfeRetAutorizacao3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_hom_NFeRetAutorizacao_NfeRetAutorizacao3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.pr.gov.br/nfe/NFeStatusServico3")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_NfeStatusServico_NfeStatusServico3() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_hom_NfeStatusServico_NfeStatusServico3"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfe.fazenda.pr.gov.br/nfe/NFeRecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_pr_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_pr_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asm"& _ 
            "x")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_hom_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.as"& _ 
            "mx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_hom_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_hom_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao"& _ 
            ".asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2."& _ 
            "asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_hom_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_rs_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_hom_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_hom_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_hom_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_hom_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asm"& _ 
            "x")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_hom_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_hom_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_NfeConsultaProtocolo_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_NfeConsultaProtocolo_NfeConsulta2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_NfeInutilizacao_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_NfeInutilizacao_NfeInutilizacao2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NFeStatusServico/NFeStatusServico2.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_NfeStatusServico_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_NfeStatusServico_NfeStatusServico2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/recepcaoevento/recepcaoevento.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfce_svrs_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfe.sefaz.am.gov.br/services2/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_hom_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_hom_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfe.sefaz.am.gov.br/services2/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_hom_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_hom_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfe.sefaz.am.gov.br/services2/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_hom_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_hom_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfe.sefaz.am.gov.br/services2/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_hom_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_hom_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfe.sefaz.am.gov.br/services2/services/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_hom_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_hom_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfe.sefaz.am.gov.br/services2/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_hom_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_hom_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NFeAutorizacao_NfeAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_NFeAutorizacao_NfeAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeConsulta2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NfeConsulta2_NfeConsulta2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_NfeConsulta2_NfeConsulta2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeInutilizacao2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NfeInutilizacao2_NfeInutilizacao2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_NfeInutilizacao2_NfeInutilizacao2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NfeRetAutorizacao")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NFeRetAutorizacao_NfeRetAutorizacao() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_NFeRetAutorizacao_NfeRetAutorizacao"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/NFeStatusServico2")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_NfeStatusServico2_NfeStatusServico2() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_NfeStatusServico2_NfeStatusServico2"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfe.sefaz.am.gov.br/services2/services/RecepcaoEvento")>  _
        Public ReadOnly Property Quadatro_ws_nfe_am_RecepcaoEvento_RecepcaoEvento() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_am_RecepcaoEvento_RecepcaoEvento"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfe.fazenda.gov.br/NfeDownloadNF/NfeDownloadNF.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfe_an_hom_NfeDownloadNF_NfeDownloadNF() As String
            Get
                Return CType(Me("Quadatro_ws_nfe_an_hom_NfeDownloadNF_NfeDownloadNF"),String)
            End Get
        End Property
        
    End Class
    
End Namespace
