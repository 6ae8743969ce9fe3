Partial Public NotInheritable Class MainForm

    ' Another name under which screens report to the open-window list.
    Public Sub ApendMsgProcess(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
        RefreshFormList(formText, formType, keepList)
    End Sub
End Class
