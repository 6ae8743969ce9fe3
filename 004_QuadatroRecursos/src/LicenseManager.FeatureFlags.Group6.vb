''' <summary>
''' More FeatureFlags names the report, query and print screens (group 6) use, each handing on to
''' one of LicenseManager's own functions (as in LicenseManager.FeatureFlags.vb). Read from the
''' callers: EditionLevel is compared with edition numbers (= GetEdition); Params holds the SMTP
''' fields PrintPreviewForm reads (= GetEmailAccess); GetFilePrefix and vvu are texts (= GetAlias).
''' Guesses (no caller decides them): IsEnabled(a, b) and IsAdvancedMode(a, b) take the
''' (tarefa, venda) pair as IsActive/myd do; IsAdvancedMode() = IsAdvancedEdition;
''' ValueFilterEnabled and HideSituationFilter = CheckDefaultAccess, as IsEnabled.
''' FonetizarConsultas (phonetic search) is no licence option: it stays off.
''' </summary>
Partial Public Class LicenseManager

    Public Function IsAdvancedMode() As Boolean
        Return Me.IsAdvancedEdition()
    End Function

    Public Function IsAdvancedMode(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return Me.CheckAccessLevel(tarefa, venda)
    End Function

    Public Function EditionLevel() As NORRARA.Licencas.Lorrania.EdicoesQuadatro
        Return Me.GetEdition()
    End Function

    Public Function ValueFilterEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function HideSituationFilter() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public ReadOnly Property FonetizarConsultas As Boolean
        Get
            Return False
        End Get
    End Property

    Public Function Params() As NORRARA.Rede.Mail.AcessoEmails
        Return Me.GetEmailAccess()
    End Function

    Public Function GetFilePrefix() As String
        Return Me.GetAlias()
    End Function

End Class
