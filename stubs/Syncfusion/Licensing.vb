' Stand-in for Syncfusion.Licensing (paid library, not to be had here). Licencas/Outros.vb registers a
' licence key for the Syncfusion stand-ins; they need none, so registering records nothing and unlocks
' nothing.

Namespace Global.Syncfusion.Licensing

    Public NotInheritable Class SyncfusionLicenseProvider
        Public Shared Sub RegisterLicense(ByVal LicenseKey As String)
        End Sub
    End Class

End Namespace
