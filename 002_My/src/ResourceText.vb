''' <summary>
''' Lazily builds one ResourceManager for this module's assembly and keeps a culture value that
''' callers read and replace through the paired accessors, which never touch the manager.
''' </summary>
<Global.Microsoft.VisualBasic.HideModuleName()>
<Global.System.Diagnostics.DebuggerNonUserCode()>
<Global.System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")>
Friend Module ResourceText

    ''' <summary>
    ''' Created on the first GetResourceManager call and reused afterwards.
    ''' </summary>
    Private resourceMan As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' Stays Nothing until SetCulture is called.
    ''' </summary>
    Private resourceCulture As Global.System.Globalization.CultureInfo

    Friend Function GetResourceManager() As Global.System.Resources.ResourceManager
        ' Only the first call constructs the manager, using the name returned by
        ' StringTable.je(926521286) and this module's assembly; later calls return that same
        ' instance.
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            resourceMan = New Global.System.Resources.ResourceManager(StringTable.je(926521286), GetType(ResourceText).Assembly)
        End If
        Return resourceMan
    End Function

    Friend Function GetCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    ''' <summary>
    ''' Passing Nothing restores the unset state that GetCulture reports before any call.
    ''' </summary>
    Friend Sub SetCulture(value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub
End Module
