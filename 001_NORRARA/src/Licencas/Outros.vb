' Registers the Syncfusion license key through its license provider. A shared flag makes later
' Registrar calls do nothing.
Imports Syncfusion.Licensing

Namespace Licencas
    Public Class Outros
        Private Shared SfoRegistrado As Boolean

        Public Shared Sub Registrar()
            RegistraSyncfusion()
        End Sub

        Private Shared Sub RegistraSyncfusion()
            If Not SfoRegistrado Then
                SyncfusionLicenseProvider.RegisterLicense("YOUR_SYNCFUSION_LICENSE_KEY")
                ' The flag is set only after RegisterLicense returns, so a call that threw is
                ' tried again next time.
                SfoRegistrado = True
            End If
        End Sub

    End Class
End Namespace
