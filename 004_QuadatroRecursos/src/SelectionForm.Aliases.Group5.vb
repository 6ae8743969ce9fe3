''' <summary>
''' The name under which group 5's ReportGridForm2 starts a new record on this screen (opened in
''' new-record mode, then filled): the "new record" handler, NewCode_Click.
''' </summary>
Partial Public NotInheritable Class SelectionForm

    Public Sub ResetRecord(ByVal sender As Object, ByVal e As System.EventArgs)
        NewCode_Click(sender, e)
    End Sub

End Class
