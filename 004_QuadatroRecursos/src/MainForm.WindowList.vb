Partial Public Class MainForm

    ''' <summary>
    ''' Other names under which the screens ask the main window to rebuild its list of open windows
    ''' and select one; they hand on to RefreshAndSelectWindow.
    ''' </summary>
    Public Sub gpe(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub UpdateWindowList(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    Public Sub Toggle(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

End Class
