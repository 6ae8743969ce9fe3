' Name ReportFilterForm (this screen's query screen, #1276645926) fills with column 0 of its row, column 1
' going to ReferenceBox: ExtraCodeBox, which the screen's own lookup #1276645926 fills from column 0 in
' the same call that fills ReferenceBox from column 1 (the two keys of its TBMovimenta).
Partial Public Class TimeEntryForm

    Public Function ReferenceCodeBox() As NORRARA.Visual.TextBox
        Return ExtraCodeBox
    End Function

End Class
