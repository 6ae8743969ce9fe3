''' <summary>
''' Name RecordEditForm4 (group 7) calls on SelectionForm after copying its rows in: the totals
''' recalculation (RecalculateTotals, private to the pieces).
''' </summary>
Partial Public NotInheritable Class SelectionForm

    Friend Sub RecalculateAllTotals()
        RecalculateTotals()
    End Sub

End Class
