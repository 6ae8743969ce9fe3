Partial Public NotInheritable Class LicenseManager

    ' FeatureFlags names the report engine (group 5) uses, handing on to LicenseManager's own
    ' functions, as in LicenseManager.FeatureFlags.vb. GetEmailConfig: ReportHelper reads SMTP, Email,
    ' Senha, Porta, LoginSMTP and the Usuario_* values of it, the AcessoEmails that
    ' AppSession.LoadMailSettings stores with SetEmailAccess.

    Public Function GetEmailConfig() As NORRARA.Rede.Mail.AcessoEmails
        Return Me.GetEmailAccess()
    End Function

End Class
