' Calls SetViewState(RefreshKind.None) when the form closes with the save button enabled, and
' after logging a checkbox's checked state.
Imports QUAVOTRA

Partial Public NotInheritable Class ReportGridForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both FormClosing and FormClosed, so one close can reach SetViewState twice.
    ''' </summary>
    Private Sub HandleFormClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing, Me.FormClosed
        If saveButton.Enabled Then SetViewState(RefreshKind.None)
    End Sub

    Private Sub SaveCheckBoxSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        AppSession.Session.Logger.WriteEntry(Me.Name, StringResources.GetCachedString(1276470844), CStr(GetCheckBoxActive.Checked), True, False)
        SetViewState(RefreshKind.None)
    End Sub

End Class
