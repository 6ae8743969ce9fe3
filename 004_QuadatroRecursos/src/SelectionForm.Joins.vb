''' <summary>
''' Names SelectionForm's pieces (and ItemRegistrationForm3) call that no piece declares; each hands
''' on to the piece that does the job (joins read from the callers).
''' </summary>
Partial Public NotInheritable Class SelectionForm

    ''' <summary>The totals recalculation (RecalculateTotals) under the other names the pieces use.</summary>
    Private Sub RecalculateSummary()
        RecalculateTotals()
    End Sub

    Private Sub RefreshTotals()
        RecalculateTotals()
    End Sub

    Private Sub RecalculateValues()
        RecalculateTotals()
    End Sub

    ''' <summary>The "new record" handler (NewCode_Click) under the names the toolbar code uses.</summary>
    Public Sub OnNewRecordClick(ByVal sender As Object, ByVal e As System.EventArgs)
        NewCode_Click(sender, e)
    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        NewCode_Click(sender, e)
    End Sub

    Private Sub ToolbarButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        NewCode_Click(sender, e)
    End Sub

    ''' <summary>The by-name option's change handler (ResetEntryFields).</summary>
    Private Sub ByNameOption_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ResetEntryFields(sender, e)
    End Sub

    ''' <summary>Called after a customer is loaded and by RefreshList: the alert button refresh of the
    ''' same piece, which nothing else calls.</summary>
    Private Sub RefreshAlertButton()
        UpdateAlertButton()
    End Sub

    ''' <summary>ItemRegistrationForm3 asks for a report of the loaded customer: no piece has one.</summary>
    Public Sub ShowReport(ByVal preview As Boolean)
        Throw New NotSupportedException("SelectionForm.ShowReport: not in the sources")
    End Sub

End Class
