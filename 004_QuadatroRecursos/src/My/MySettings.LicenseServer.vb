Namespace My
    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Address of the licence server (online activation and the daily validation). It points at
        ''' this machine, where stubs/LicenseServer004 stands in for the server.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8404")>
        Public ReadOnly Property LicenseServer() As String
            Get
                Return CType(Me("LicenseServer"), String)
            End Get
        End Property

    End Class
End Namespace
