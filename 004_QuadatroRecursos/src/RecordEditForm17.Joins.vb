' Name SearchForm4, RecordForm10, ReportForm3, RecordEditForm3, ReportForm, SearchReportForm, RecordEditForm,
' ItemSelectionForm and QueryPreviewForm (its query screen, #1276646650; column 0 of its row) fill after opening
' this screen with #1276646650: CodeBox, the key whose TextChanged loads the record, as ReportSearchForm and
' RecordForm6 hand it one code after opening it with the same code.
Partial Class RecordEditForm17

    Public Function GetCodeBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

End Class
