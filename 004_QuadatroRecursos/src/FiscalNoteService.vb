Imports System.Security

<SecuritySafeCritical>
Partial Public NotInheritable Class FiscalNoteService
    ''' <summary>
    ''' Leaves result unchanged when key is Nothing or empty, so the caller's incoming value acts as
    ''' the default.
    ''' </summary>
    Public Shared Sub ReadTableInt(ByVal key As String, ByRef result As Integer)
        ' Builds the lookup condition by wrapping key between two cached strings, reads one field
        ' from the database table, converts it with Numeros.Val and truncates it to Integer.
        If key IsNot Nothing AndAlso key.Length > 0 Then result = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1276117120) & key & StringResources.GetCachedString(1276645316), False)))
    End Sub

    Public Shared Sub ReadTableIntWithFallback(ByVal primaryKey As String, ByVal fallbackKey As String, ByRef result As Integer)
        If primaryKey IsNot Nothing AndAlso primaryKey.Length > 0 Then result = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), StringResources.GetCachedString(1276645901), StringResources.GetCachedString(1276117120) & primaryKey & StringResources.GetCachedString(1276645316), False)))
        ' Runs when the primary lookup was skipped or gave zero or less, so with an empty
        ' primaryKey the caller's original value decides. The condition uses a different leading
        ' cached string than the primary lookup.
        If result <= 0 AndAlso fallbackKey IsNot Nothing AndAlso fallbackKey.Length > 0 Then result = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), StringResources.GetCachedString(1276645901), StringResources.GetCachedString(1276380305) & fallbackKey & StringResources.GetCachedString(1276645316), False)))
    End Sub
End Class
