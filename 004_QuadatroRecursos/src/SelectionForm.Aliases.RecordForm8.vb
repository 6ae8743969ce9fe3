' RecordForm8.SelectItemsByCode puts SelectionForm into a new record: its new-record handler (NewCode_Click).
Partial Public NotInheritable Class SelectionForm

    Public Sub NewRecord(ByVal sender As Object, ByVal e As System.EventArgs)
        NewCode_Click(sender, e)
    End Sub

End Class
