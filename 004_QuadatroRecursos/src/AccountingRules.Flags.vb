Imports NORRARA

Partial Public NotInheritable Class AccountingRules

    ' Moved here from AccountingRules.DataSync.vb and AccountingRules.Records.vb (same class): the catalog of
    ' screens (LicenseCatalog) and the maintenance window ask these options, so they are built with
    ' the core of the program.

    Public Shared Function IsFeatureEnabled2() As Object

        ' The Boolean result is returned as Object, and callers such as the If tests below convert
        ' it back.
        Return (AppSession.Session.FeatureFlags.IsActive(True, True) AndAlso NORRARA.Numeros.Val(AppSession.Session.FieldValues.Setting(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276374838))) = 1)

    End Function

    Public Shared Function IsFeatureEnabled3() As Boolean
        Return AppSession.Session.FeatureFlags.IsModuleActive() AndAlso _
               (Numeros.Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276365611))) = 1)
    End Function

    Public Shared Function IsIniFlagEnabled() As Boolean
        If Not IsFeatureEnabled3() OrElse Not AppSession.Session.FeatureFlags.IsIniOptionAllowed() Then
            Return False
        End If
        Return Numeros.Val(ArquivosIni.LeINI(StringResources.GetCachedString(1277002508), _
                                             StringResources.GetCachedString(1277002522), _
                                             AppSession.Session.IniFilePath, True, String.Empty)) > 0
    End Function

End Class
