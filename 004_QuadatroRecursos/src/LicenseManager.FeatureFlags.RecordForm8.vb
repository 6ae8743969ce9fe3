' FeatureFlags names RecordForm8 asks: both gate only what IsEnabled already gates (the period submenus lead to
' ImportSelectedItems, which ends unless IsEnabled; the grid item of area #1276646869 is added only when IsEnabled).
Partial Public NotInheritable Class LicenseManager

    Public Function HasPermission() As Boolean
        Return IsEnabled()
    End Function

    Public Function CanEdit() As Boolean
        Return IsEnabled()
    End Function

End Class
