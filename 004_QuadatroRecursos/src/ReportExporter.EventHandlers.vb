Partial Public NotInheritable Class ReportExporter

    ' ReportFilterForm6 attaches its handlers through these: each
    ' adds the handler to the event of the same name.

    Public Sub AddProgressChanged(ByVal handler As Action(Of Integer, String))
        AddHandler ProgressChanged, Sub(progresso, status) handler(progresso, status)
    End Sub

    Public Sub AddMessage(ByVal handler As Action(Of String))
        AddHandler Message, Sub(status) handler(status)
    End Sub

    Public Sub AddCompleted(ByVal handler As Action)
        AddHandler Completed, Sub() handler()
    End Sub

    Public Sub AddCountChanged(ByVal handler As Action(Of Integer))
        AddHandler CountChanged, Sub(count) handler(count)
    End Sub

    Public Sub AddStarted(ByVal handler As Action)
        AddHandler Started, Sub() handler()
    End Sub

    Public Sub AddStopped(ByVal handler As Action)
        AddHandler Stopped, Sub() handler()
    End Sub

End Class
