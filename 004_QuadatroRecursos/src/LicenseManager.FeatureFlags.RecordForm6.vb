' FeatureFlags names RecordForm6.Initialize asks to show its tabs. ShowDataTab(tarefa, venda): the licence's only
' (Boolean, Boolean) check, CheckAccessLevel. ShowContactTab(): no caller decides it; the default check (guess, as
' the other groups' unnamed flags).
Partial Public NotInheritable Class LicenseManager

    Public Function ShowDataTab(ByVal tarefa As Boolean, ByVal venda As Boolean) As Boolean
        Return CheckAccessLevel(tarefa, venda)
    End Function

    Public Function ShowContactTab() As Boolean
        Return CheckDefaultAccess()
    End Function

End Class
