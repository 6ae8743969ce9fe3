'''<summary>
'''  Uma classe de recurso de tipo de alta segurança, para pesquisar cadeias de caracteres localizadas etc.
'''</summary>
<Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")>
Friend Module ResourceStrings

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  Retorna a instância de ResourceManager armazenada em cache usada por essa classe.
    '''</summary>
    Friend Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            resourceMan = New Global.System.Resources.ResourceManager("My.Resources.Resources", GetType(ResourceStrings).Assembly)
        End If
        Return resourceMan
    End Function

    '''<summary>
    '''  Retorna a cultura usada nas pesquisas de recursos desta classe.
    '''</summary>
    Friend Function GetResourceCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    '''<summary>
    '''  Substitui a propriedade CurrentUICulture do thread atual para todas as
    '''  pesquisas de recursos que usam essa classe de recurso de tipo de alta segurança.
    '''</summary>
    Friend Sub SetResourceCulture(value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub
End Module
