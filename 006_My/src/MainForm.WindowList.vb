Partial Public NotInheritable Class MainForm

    ' Other names under which screens report to the open-window list.
    Public Sub ajz(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
        RefreshFormList(formText, formType, keepList)
    End Sub

    Public Sub ApendMsgProcess(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
        RefreshFormList(formText, formType, keepList)
    End Sub
End Class
