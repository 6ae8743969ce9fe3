' FeatureFlags names the record, lookup and consulta screens (group 8) use, each handing on to one
' of LicenseManager's own edition/option functions. Contabil = HasAccounting (the name says it);
' the others are guesses (no caller decides them): listed in the g8 notes.
Partial Public NotInheritable Class LicenseManager

    Public Function Contabil() As Boolean
        Return HasAccounting()
    End Function

    Public Function Compras() As Boolean
        Return IsEditionSix()
    End Function

    Public Function HasComparator() As Boolean
        Return IsAdvancedEdition()
    End Function

    Public Function UsesAreaCalculation() As Boolean
        Return CheckDefaultAccess()
    End Function

    Public Function UsesActiveFlag() As Boolean
        Return CheckDefaultAccess()
    End Function

    Public Function Existe() As Boolean
        Return CheckDefaultAccess()
    End Function

    Public Function Exists(ByVal Tarefa As Boolean, ByVal Venda As Boolean) As Boolean
        Return CheckAccess(Tarefa, Venda)
    End Function

    Public Function IsInstalacao(ByVal Tarefa As Boolean, ByVal Venda As Boolean) As Boolean
        Return CheckAccess(Tarefa, Venda)
    End Function

    ' RecordMaintenanceForm3 reads SMTP, Senha, Email from it: the same e-mail settings as GetEmailConfig.
    Public Function GetEmailSettings() As NORRARA.Rede.Mail.AcessoEmails
        Return GetEmailConfig()
    End Function

End Class
