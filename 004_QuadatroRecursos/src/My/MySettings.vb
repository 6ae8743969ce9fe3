' Exposes web service endpoint URLs as read-only, application-scoped settings, with one property
' for each combination of region code, environment and service name. Each getter passes a key
' obtained from StringResources.Lookup, rather than a literal, to the ApplicationSettingsBase
' indexer and converts the result to String. The settings system builds its property list from
' these attributed properties and loads the values from the application configuration on first
' access. When the configuration has no entry for a property, the system falls back to that
' property's DefaultSettingValueAttribute. No property has a setter, so the URLs can change only
' through the configuration file.
Namespace My
    
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        ''' <summary>
        ''' This is the first of the ms production entries. ApplicationScopedSetting makes the value
        ''' read-only at runtime, and SpecialSetting.WebServiceUrl tags it as a service address.
        ''' DebuggerNonUserCode makes the debugger step over the getter. The default text applies
        ''' only when the configuration holds no value under this property's name.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_NfeStatusServico_NFeStatusServico4() As String
            Get
                ' The indexer returns Object, and CType turns it into String; a Nothing value
                ' comes back as Nothing. The key that Lookup yields must name a property declared
                ' in this class, because ApplicationSettingsBase keys its collection by property
                ' name and throws SettingsPropertyNotFoundException for an unknown name.
                Return CType(Me(StringResources.Lookup(1276813402)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The host and the explicit port match the entry above. Port 443 is the HTTPS default, so
        ''' an override that writes the port or leaves it out reaches the same endpoint.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.ms.gov.br:443/ws/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                ' This getter returns its own configured value only if the string from Lookup is
                ' this property's own name. Renaming the property therefore also requires a
                ' matching change to what Lookup returns for this number.
                Return CType(Me(StringResources.Lookup(1276813713)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This starts the pr production group of six. Each default ends in the bare service name
        ''' with no file extension, the same layout the ms entries use.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                ' To override this value, add an entry named like this property to the
                ' applicationSettings section of the configuration file. Values are loaded once on
                ' first access and then cached, so edits made while the program runs are not seen
                ' until Reload is called or the process restarts.
                Return CType(Me(StringResources.Lookup(1276813775)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The host and folder are shared with the other pr production defaults; only the final
        ''' path segment differs.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                ' The getter does not check or trim the value. Whatever text the configuration
                ' holds, including an empty string, reaches the caller unchanged.
                Return CType(Me(StringResources.Lookup(1276813574)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This pr entry uses the same host and folder as its neighbours. Moving the pr host means
        ''' editing all six defaults, or all six configuration entries, together.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276813635)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The property name writes Nfe while the default path writes NFe. Only the property name
        ''' acts as the settings key, so the casing of the path has no bearing on the lookup.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                ' The cast and the key lookup work the same as in the getters above; only the
                ' argument passed to Lookup differs.
                Return CType(Me(StringResources.Lookup(1276817080)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This pr production status entry follows the pr pattern: same host and folder, bare
        ''' service name at the end.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276817151)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This is the last entry of the pr production group.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefa.pr.gov.br/nfce/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816954)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This starts the rs production group of five. Unlike the ms and pr groups, each default
        ''' puts the service in its own folder and ends in .asmx. A default here therefore cannot be
        ''' rebuilt from a shared prefix plus the service name alone.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276817008)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The folder name and the file name both repeat the service name, and the file carries the
        ''' .asmx extension.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276817323)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The path of this default is written entirely in lower case, while its neighbours mix
        ''' case. The getter returns the text exactly as stored, so keep the exact spelling when
        ''' copying it into an override.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276817380)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' For this ConsultaProtocolo property, the default's folder and file are named
        ''' NfeConsulta4, not after the property's service name. Property names and path segments do
        ''' not have to match.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276817373)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This is the rs production status endpoint, laid out in the same per-service-folder form
        ''' as the entries above.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276817248)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Like the inutilizacao entry, this default is written in lower case. It is the last entry
        ''' of the rs production group.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276817247)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This starts the svrs group of four: RetAutorizacao, Inutilizacao, ConsultaProtocolo and
        ''' StatusServico. The folder and file layout mirrors the rs production defaults under a
        ''' different host, so the two groups can be compared segment by segment.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                ' This read goes through the same keyed indexer path as every other getter in the
                ' class.
                Return CType(Me(StringResources.Lookup(1276816533)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                ' The lower-case path segments match the rs inutilizacao default above.
                Return CType(Me(StringResources.Lookup(1276816596)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                ' As in the rs group, this ConsultaProtocolo default points to a file named
                ' NfeConsulta4.
                Return CType(Me(StringResources.Lookup(1276816403)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.svrs.rs.gov.br/ws/NfeStatusServico/NfeStatusServico4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_svrs_NfeStatusServico_NFeStatusServico4() As String
            Get
                ' This is the last svrs entry. Its value is cached together with all other
                ' settings after the first access.
                Return CType(Me(StringResources.Lookup(1276816468)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This starts the sp group of six. Each default places an .asmx file directly under one
        ''' shared folder, with no per-service subfolder.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_sp_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816785)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The host and folder are shared with the other sp defaults; only the file name changes.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_sp_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816840)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' The property name writes Nfe, while the file name in the default writes NFe.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeInutilizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_sp_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816645)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This ConsultaProtocolo default keeps the full service name in its file name, unlike the
        ''' rs and svrs groups.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeConsultaProtocolo4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_sp_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816706)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This is the sp status endpoint, same layout as its sp neighbours.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeStatusServico4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_sp_NfeStatusServico_NFeStatusServico4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816001)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This is the last sp entry and the last production group before the entries marked hom.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce.fazenda.sp.gov.br/ws/NFeRecepcaoEvento4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_sp_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816124)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This starts the am_hom group, the first set of properties marked hom. Production and hom
        ''' endpoints are separate properties, and this class holds no environment switch, so the
        ''' caller picks the environment by choosing which property to read.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_hom_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                ' The property name ends in NfeAutorizacao4, spelled with Nfe, which differs from
                ' the NFeAutorizacao4 spelling in the production groups. Callers must use the name
                ' exactly as declared.
                Return CType(Me(StringResources.Lookup(1276815930)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NfeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_hom_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                ' The defaults of this group share one host and a two-level folder path and,
                ' except for the consult entry, end in the bare service name.
                Return CType(Me(StringResources.Lookup(1276815985)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NfeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_hom_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816310)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This is the only default in the am_hom group that ends in .asmx, so it cannot be derived
        ''' from the pattern its siblings follow.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NfeConsulta4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_hom_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                ' The key comes from Lookup as in every other getter; this property's name ends in
                ' NfeConsulta4, not NfeConsultaProtocolo4.
                Return CType(Me(StringResources.Lookup(1276816371)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/NfeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_hom_NfeStatusServico_NfeStatusServico4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816173)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Both the property name and the last path segment of the default use RecepcaoEvento4
        ''' without an NFe prefix.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homnfce.sefaz.am.gov.br/nfce-services/services/RecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_am_hom_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276816236)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This starts the mt_hom group of six. All defaults share one host and folder and end in
        ''' the bare service name.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_mt_hom_NFeAutorizacao_NfeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276815531)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_mt_hom_NFeRetAutorizacao_NfeRetAutorizacao4() As String
            Get
                ' Only the final path segment of this default differs from the other mt_hom
                ' entries.
                Return CType(Me(StringResources.Lookup(1276815590)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NfeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_mt_hom_NfeInutilizacao_NfeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276815399)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' As in the am_hom group, the ConsultaProtocolo property here ends in NfeConsulta4 and its
        ''' default names that same service.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NfeConsulta4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_mt_hom_NfeConsultaProtocolo_NfeConsulta4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276815456)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/NfeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_mt_hom_NfeStatusServico_NfeStatusServico4() As String
            Get
                ' This is the mt_hom status endpoint, following the same layout as the entries
                ' above.
                Return CType(Me(StringResources.Lookup(1276815778)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.sefaz.mt.gov.br/nfcews/services/RecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_mt_hom_RecepcaoEvento_RecepcaoEvento4() As String
            Get
                ' Without an NFe prefix, the naming matches the am_hom event entry. This is the
                ' last mt_hom property.
                Return CType(Me(StringResources.Lookup(1276815773)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This starts the ms_hom group of six. Like the ms production entries, each default writes
        ''' port 443 explicitly and ends in the bare service name.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276815832)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                ' The path differs from the ms_hom authorization default only in its last segment.
                Return CType(Me(StringResources.Lookup(1276815639)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276815700)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Unlike the am_hom and mt_hom groups, this ConsultaProtocolo default keeps the full
        ''' NFeConsultaProtocolo4 name.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276819089)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                ' The ms_hom status default shares the host and port of the ms production status
                ' entry's pattern, differing in the host prefix.
                Return CType(Me(StringResources.Lookup(1276819160)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://hom.nfce.sefaz.ms.gov.br:443/ws/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_ms_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                ' This is the last ms_hom entry. Its value is returned through the same indexer
                ' and cast as all the others.
                Return CType(Me(StringResources.Lookup(1276818971)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This starts the pr_hom group of six. It uses the pr production folder and file layout
        ''' under a different host, so paths can be compared segment by segment with the pr
        ''' production entries.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276819029)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeRetAutorizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                ' The default ends in the bare service name, like every pr entry.
                Return CType(Me(StringResources.Lookup(1276819344)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeInutilizacao4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276819409)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This ConsultaProtocolo default keeps the full service name, matching the pr production
        ''' entry.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeConsultaProtocolo4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_hom_NfeConsultaProtocolo_NFeConsultaProtocolo4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276819218)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeStatusServico4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_hom_NfeStatusServico_NFeStatusServico4() As String
            Get
                ' This is the pr_hom status endpoint, same host and folder as its group.
                Return CType(Me(StringResources.Lookup(1276819285)),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://homologacao.nfce.sefa.pr.gov.br/nfce/NFeRecepcaoEvento4")>  _
        Public ReadOnly Property Quadatro_ws_nfce_pr_hom_RecepcaoEvento_NFeRecepcaoEvento4() As String
            Get
                ' This is the last pr_hom entry.
                Return CType(Me(StringResources.Lookup(1276818580)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This starts the rs_hom group of three: Autorizacao, RetAutorizacao and Inutilizacao. Its
        ''' defaults copy the rs production per-service-folder and .asmx layout under a different
        ''' host.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_hom_NFeAutorizacao_NFeAutorizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276818646)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Folder and file both repeat the service name, as in the rs production RetAutorizacao
        ''' default.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_hom_NFeRetAutorizacao_NFeRetAutorizacao4() As String
            Get
                Return CType(Me(StringResources.Lookup(1276818445)),String)
            End Get
        End Property
        
        ''' <summary>
        ''' This is the last property in the class. The lower-case path segments match the rs
        ''' production inutilizacao default.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nfce-homologacao.sefazrs.rs.gov.br/ws/nfeinutilizacao/nfeinutilizacao4.asmx")>  _
        Public ReadOnly Property Quadatro_ws_nfce_rs_hom_NfeInutilizacao_NFeInutilizacao4() As String
            Get
                ' An override for this value needs a configuration entry named like this property.
                ' Without one, the default text above is returned.
                Return CType(Me(StringResources.Lookup(1276818514)),String)
            End Get
        End Property
        
    End Class
End Namespace
