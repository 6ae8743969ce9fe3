Partial Public NotInheritable Class ItemSelectionForm

    ''' <summary>
    ''' The totals the document's total options 5 and 4 use (RecalculateTotals). No piece
    ''' declares them under these names; the two grid sums of ItemSelectionForm.Shares.vb that nothing else
    ''' calls are the totals of the other groups and of the current group.
    ''' </summary>
    Private Function GetAlternateTotal() As Double
        Return SumOtherGroupsTotal()
    End Function

    Private Function GetAdjustedTotal() As Double
        Return SumCurrentGroupTotal()
    End Function

    ''' <summary>The discount the distributed (5) and manual (4) discount modes compare with the items'
    ''' discounts: no piece of the sources computes it.</summary>
    Private Function GetDistributedDiscount() As Double
        Throw New NotSupportedException("ItemSelectionForm.GetDistributedDiscount: not in the sources")
    End Function

    Private Function GetManualDiscount() As Double
        Throw New NotSupportedException("ItemSelectionForm.GetManualDiscount: not in the sources")
    End Function

    ''' <summary>
    ''' The share percentages RecalculateTotals asks for as ComputeSecondaryTotals: the
    ''' calculation of ItemSelectionForm.Shares.vb with that shape (two bases, the second percentage back
    ''' by reference), which nothing else calls.
    ''' </summary>
    Private Function ComputeSecondaryTotals(ByVal mainBase As Double, ByVal secondBase As Double, ByRef secondPercent As Double) As Double
        Return CalculateSharePercentages(mainBase, secondBase, secondPercent)
    End Function

    ''' <summary>The command the action list names ShowFirstEntry: the only action of the pieces that
    ''' nothing calls, ApplySelection (opens the query screen on this record).</summary>
    Private Sub ShowFirstEntry()
        ApplySelection()
    End Sub

    ''' <summary>Other screens fill this one's key fields between SetUpdating(True) and
    ''' SetUpdating(False): while updating, the change handlers (which run only when _isLoading is
    ''' True) stay quiet.</summary>
    Public Sub SetUpdating(ByVal updating As Boolean)
        _isLoading = Not updating
    End Sub

    ''' <summary>Set while a status change recalculates the points (ItemSelectionForm.RowInput.vb); nothing
    ''' reads it.</summary>
    Private DisparandoPontos As Boolean

End Class
