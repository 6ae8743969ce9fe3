' What RecordEditForm2 asks of InstallmentData and that no part holds: the start period of
' an installment plan and, on a ledger line, its available amount and pending items.
Partial Public NotInheritable Class InstallmentData

    Public Shared Function FindStartPeriod(ByVal code As Integer, ByVal number As String, ByRef startDay As Integer, ByRef startMonth As Integer) As Boolean
        Throw New NotSupportedException("InstallmentData.FindStartPeriod: no part holds it")
    End Function

    Partial Public Structure LedgerLine
        Public Function GetAvailableAmount() As Decimal
            Throw New NotSupportedException("InstallmentData.LedgerLine.GetAvailableAmount: no part holds it")
        End Function

        Public Function HasPendingItems() As Boolean
            Throw New NotSupportedException("InstallmentData.LedgerLine.HasPendingItems: no part holds it")
        End Function
    End Structure

End Class
