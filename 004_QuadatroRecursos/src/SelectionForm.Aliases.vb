''' <summary>
''' Names other screens call on SelectionForm, each handing on to the member that does the job:
''' ResetRecord, under which ReportGridForm2 starts a new record on this screen (opened in
''' new-record mode, then filled), and NewRecord, with which RecordForm8.SelectItemsByCode puts it
''' into a new record: the "new record" handler, NewCode_Click. RecalculateAllTotals, which
''' RecordEditForm4 calls after copying its rows in: the totals recalculation (RecalculateTotals,
''' private to the pieces).
''' </summary>
Partial Public NotInheritable Class SelectionForm

    Public Sub ResetRecord(ByVal sender As Object, ByVal e As System.EventArgs)
        NewCode_Click(sender, e)
    End Sub

    Public Sub NewRecord(ByVal sender As Object, ByVal e As System.EventArgs)
        NewCode_Click(sender, e)
    End Sub

    Friend Sub RecalculateAllTotals()
        RecalculateTotals()
    End Sub

End Class
