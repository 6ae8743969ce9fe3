Partial Public NotInheritable Class LicenseManager

    ' FeatureFlags names the report engine (group 5) uses, handing on to LicenseManager's own
    ' functions, as in LicenseManager.FeatureFlags.vb. GetEmailConfig: ReportHelper reads SMTP, Email,
    ' Senha, Porta, LoginSMTP and the Usuario_* values of it, the AcessoEmails that
    ' AppSession.LoadMailSettings stores with SetEmailAccess.

    Public Function GetEmailConfig() As NORRARA.Rede.Mail.AcessoEmails
        Return Me.GetEmailAccess()
    End Function

    ' Guesses (no caller decides them): the four flags that gate printing a sale's payment mode
    ' (IsPaymentModeEnabled, PaymentModesEnabled, IsRestrictedUseEnabled, ShowDocumentNumbers) =
    ' HasBanks, as group 3 reads HasInstallmentLicense; IsAppendixEnabled (extra lines under a
    ' detail line) = CheckDefaultAccess; GetFlagValue (a text compared with a fixed value) =
    ' GetDocument, as group 3 reads vvu.

    Public Function IsPaymentModeEnabled() As Boolean
        Return Me.HasBanks()
    End Function

    Public Function PaymentModesEnabled() As Boolean
        Return Me.HasBanks()
    End Function

    Public Function IsRestrictedUseEnabled() As Boolean
        Return Me.HasBanks()
    End Function

    Public Function ShowDocumentNumbers() As Boolean
        Return Me.HasBanks()
    End Function

    Public Function IsAppendixEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function GetFlagValue() As String
        Return Me.GetDocument()
    End Function

    ' Guesses (no caller decides them): the two flags that add a sort option to ReportForm2's list:
    ' IsOptionEnabled(tarefa, venda) = CheckAccessLevel, as group 4's flags of the same shape;
    ' IsExtraOptionEnabled = CheckDefaultAccess, as IsAppendixEnabled above.

    Public Function IsOptionEnabled(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(tarefa, venda)
    End Function

    Public Function IsExtraOptionEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    ' ReportGridForm2: Compras_v2 = Compras (the purchases flag group 8 names); IsModuleEnabled() =
    ' IsModuleEnabled(False, False), the same check with its arguments at their plain value;
    ' IsLicensed (gates the pending-items report) = CheckDefaultAccess (a guess, as above).

    Public Function Compras_v2() As Boolean
        Return Me.Compras()
    End Function

    Public Function IsModuleEnabled() As Boolean
        Return Me.CheckAccess(False, False)
    End Function

    Public Function IsLicensed() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

End Class
