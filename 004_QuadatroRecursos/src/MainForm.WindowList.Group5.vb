Partial Public Class MainForm

    ''' <summary>
    ''' The name under which ReportForm2 (group 5) asks the main window to rebuild its list of open
    ''' windows; it hands on to RefreshAndSelectWindow like Register.
    ''' </summary>
    Public Sub LogWindow(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

    ''' <summary>The name ReportForm (group 5) uses on load and close, as LogWindow.</summary>
    Public Sub RefreshWindowEntry(ByVal caption As String, ByVal typeName As String, ByVal skipRefresh As Boolean)
        RefreshAndSelectWindow(caption, typeName, skipRefresh)
    End Sub

End Class
