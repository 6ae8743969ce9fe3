' Name RecordEditForm10, ReportForm4, BatchGenerationForm and DocumentSearchForm fill after opening this screen
' (its code #1276645601, or access asked with it): CodeBox, the key of TBMovimenta whose TextChanged loads the
' record, as ReportQueryForm3 (its query screen, column 0) hands it. The same callers hand the same value
' ("Lancto" / column 2 / sDoc) of the case before to RecordMaintenanceForm8.CodeBox, and ReportForm4 hands
' "Lancto" where RecordEditForm10 hands tag #1276514313.
Partial Class RecordEntryForm2

    Public Function GetCodeBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

End Class
